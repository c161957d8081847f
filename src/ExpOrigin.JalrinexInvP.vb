' Prints an invoice as a ruled table from the item rows in the recordset Rs4, sizing each column
' to its widest content before anything is drawn. JalrinexInvP can first let the user stop when a
' recalculated total differs. It then runs a sizing loop that renumbers the rows, writes an order
' header on the first row of each PINO group, measures the columns and lowers the font until the
' table fits, and derives the x positions of the rules and text. After the print dialog it walks
' Rs4 again, drawing titles, column headers and rows through EngTitle, ClmTle and FldKind, breaks
' pages against a fixed height budget, and calls JalrinexInvP3 before closing Rs4 and Conn4.
' Form-level fields such as FldLen*, FldPnt*, FldChr*, EaMLen, Frest1, CY, LINH and PAGEREST carry
' the layout between these steps.
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    Sub JalrinexInvP()
        ' ToPrt starts as Y, so any case type other than STA, STB or STM goes straight on to
        ' printing; only the recalculation check below can set it to N.
        ToPrt = "Y"
        ' For these three case types the rows are recalculated through Rs4ChangeToRs7ThenToRs4.
        ' When NewDci then differs from ExpTableStru.MDCI, the form caption shows TAMTINV, TAMTCBC
        ' and TAMT, and a Yes/No box lets the user continue or stop.
        If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
            Call Rs4ChangeToRs7ThenToRs4()
            If NewDci <> ExpTableStru.MDCI Then
                Text = " 總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
                ProSinMdl01.MsgResponse = MsgBox("此張 INVOICE 重算後金額如最上面所示 ! [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                If ProSinMdl01.MsgResponse = MsgBoxResult.Yes Then
                    ToPrt = "Y"
                Else
                    ToPrt = "N"
                End If
            End If
        End If
        ' Stopping calls CloseRsConn before this form is closed and EXPALL is shown, so nothing is
        ' measured or printed.
        If ToPrt <> "Y" Then
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        ' Sizing starts at 11 points. Each pass that does not fit lowers FONTSZ and measures
        ' everything again, which is why every width is reset at the top of the loop instead of
        ' being carried across font sizes.
        FONTSZ = 11
        DifLen = 0
        Dim Idx As Integer
        While DifLen < 15
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldLen10 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            Frest1 = 0
            Frest2 = 0
            Frest3 = 0
            ' XFont is rebuilt on every pass so that each MeasureString below uses the current
            ' FONTSZ.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' TAMT is cleared because the row loop adds every line amount again on each pass.
            TAMT = 0
            PIRECNO = 1
            If Rs4.RecordCount > 0 Then
                ' After the requery the index sets the row order: PINO then factory when PIQT is
                ' CMB, otherwise factory then PINO. Item numbers and group headers below follow
                ' this order.
                Rs4.Requery()
                If ExpTableStru.PIQT = "CMB" Then
                    Rs4.Index = "PINOFCTY"
                Else
                    Rs4.Index = "FCTYPINO"
                End If
                Rs4.MoveFirst()
                ' ITMREC is rewritten as 1, 2, 3 and so on in the chosen order, so the printed
                ' item numbers follow the current sort.
                While Not Rs4.EOF
                    Rs4.Fields("ITMREC").Value = PIRECNO
                    Rs4.Update()
                    Rs4.MoveNext()
                    PIRECNO = PIRECNO + 1
                End While
                Rs4.MoveFirst()
                ' OPINO holds the PINO of the current group. The first row gets the header text in
                ' OTL1, with BATCH in brackets only when BATCH is non-null and non-zero.
                OPINO = Rs4.Fields("PINO").Value
                If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                Else
                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                End If
                Rs4.Update()
                Rs4.MoveFirst()
            End If
            ' Each width is the MeasureString width times 15, which scales it into the units used
            ' for printer coordinates. The item, description and quantity/unit widths start at the
            ' width of their header text.
            Text61.Text = g.MeasureString("ITEM", XFont).Width * 15
            FldLen1 = CDbl(Text61.Text)
            Text610.Text = g.MeasureString("DESCRIPTION OF GOODS & SPECIFICATION", XFont).Width * 15
            FldLen10 = CDbl(Text610.Text)
            Text69.Text = g.MeasureString("QUANTITY/UNIT", XFont).Width * 15
            FldLen9 = CDbl(Text69.Text)
            Do While Rs4.EOF = False
                Call InvUnit()
                ' Item numbers are measured with the trailing period they are printed with, and
                ' FldLen1 keeps the widest.
                Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' The OptNbr buttons pick the field shown in the number column: CODENBR, CBCNBR,
                ' NBR, OURNBR, FCTYNBR or PINBR. OptNbr6 gives the column no width.
                If OptNbr6.Checked = True Then FldLen2 = 0
                If OptNbr0.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                End If
                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                End If
                For Idx = 1 To 10
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(Idx, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(Idx, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" & Format(Idx, "##")
                    Else
                        DESVAR1 = "DES" & Format(Idx, "##")
                    End If
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = False Then
                        Text63.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15 + 240
                    Else
                        Text63.Text = 0
                    End If
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                Next
                BndLin = 0
                ' The quantity width gets 30 extra. Both branches of the OptKind1 test take the
                ' unit width from CUNIT.
                Text64.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                If OptKind1.Checked = True Then
                    Text65.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Else
                    Text65.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                End If
                ' When quantity and unit together are narrower than the QUANTITY/UNIT header, both
                ' are widened, and the second step uses the already widened FldLen4. With FldLen4
                ' 300, FldLen5 200 and FldLen9 900, FldLen4 becomes 500 and FldLen5 becomes 300.
                If (FldLen4 + FldLen5) < FldLen9 Then
                    FldLen4 = FldLen4 + ((FldLen9 - FldLen4 - FldLen5) / 2)
                    FldLen5 = FldLen5 + ((FldLen9 - FldLen4 - FldLen5) / 2)
                End If
                ' OptKind picks the price source: UPCBC for OptKind1, QUP for OptKind3, UPINV
                ' otherwise. OptDci0, 1, 3 and 4 round to 0, 1, 3 and 4 decimals, and any other
                ' choice rounds to 2. MQUP keeps the rounded price so the amount matches the
                ' printed price; UPINV 1.2345 at 2 decimals gives 1.23.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#########0"))
                    ElseIf OptDci1.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                    ElseIf OptDci3.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                    ElseIf OptDci4.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                    Else
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                    End If
                ElseIf OptKind3.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#########0"))
                    ElseIf OptDci1.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                    ElseIf OptDci3.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                    ElseIf OptDci4.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                    Else
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                    End If
                Else
                    If OptDci0.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#########0"))
                    ElseIf OptDci1.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                    ElseIf OptDci3.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                    ElseIf OptDci4.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                    Else
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                    End If
                End If
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                ' The line amount is quantity times the rounded price, rounded to 2 decimals and
                ' added to TAMT; 100 at 1.23 adds 123.00. Under OptKind1 a null UPCBC adds nothing
                ' and leaves Text67 holding the previous row's measurement.
                If OptKind1.Checked = True Then
                    If IsDBNull(Rs4.Fields("UPCBC").Value) = False Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                ElseIf OptKind3.Checked = True Then
                    Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                Else
                    Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' FldLen8 is the width of ExpTableStru.MDLR. Room for it is reserved in front of
                ' both the price and the amount columns, hence FldLen8 * 2 in the table width.
                Text68.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                PIRECNO = PIRECNO + 1
                ExpTableStru.PINO = Rs4.Fields("PINO").Value
                Rs4.MoveNext()
                ' After the move, a changed PINO marks the first row of a new order group, which
                ' gets its own OTL1 header; OPINO then follows the new group.
                If Rs4.EOF = False Then
                    If Rs4.Fields("PINO").Value <> OPINO Then
                        OPINO = Rs4.Fields("PINO").Value
                        ExpTableStru.PINO = Rs4.Fields("PINO").Value
                        If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                        Else
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                        End If
                        Rs4.Update()
                    End If
                End If
            Loop
            ' When the number and description columns together are narrower than the description
            ' header, the header width is used for the pair. The leftover Frest1 is split later: a
            ' third before the description text and two thirds after it.
            If (FldLen2 + FldLen3) < FldLen10 Then
                Frest1 = FldLen10 - FldLen2 - FldLen3
                TtlWidth = FldLen1 + FldLen10 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 * 2
            Else
                Frest1 = 0
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 * 2
            End If
            ' Spare width is 10773 less the table width less 12. The loop ends once this reaches
            ' 15. A font step taken in the same pass sets DifLen to 0, so every column is measured
            ' again at the new size.
            DifLen = 10773 - TtlWidth - 12
            ' EaMLen is the spare width per gap, Int(DifLen / 10), for five columns with a gap on
            ' each side. Below 20 the font shrinks and DifLen is set to 0 to repeat, so the loop
            ' ends only with DifLen of 200 or more. A table width of 9500 gives DifLen 1261 and
            ' EaMLen 126; a width of 10600 gives 161 and EaMLen 16, so the pass is retried one
            ' point smaller.
            If DifLen >= 14 Then
                EaMLen = Int(DifLen / 5 / 2)
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                    DifLen = 0
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' A table that is too wide leaves DifLen below 14, possibly negative, so the loop
                ' repeats at the smaller size without resetting DifLen.
                FONTSZ = FONTSZ - 1
            End If
        End While
        ' FldPnt values are the x positions of the vertical rules and FldChr values are where text
        ' starts. They are built left to right from the left rule at 200 by adding each column
        ' width and EaMLen on either side. With EaMLen 100 and FldLen1 400, item text starts at
        ' 303 and the second rule sits at 803.
        FldPnt1 = 200
        FldChr1 = (FldPnt1 + 3) + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = (FldPnt2 + 2) + EaMLen + (Frest1 / 3)
        FldChr3 = FldChr2 + FldLen2 + EaMLen
        FldPnt3 = FldChr3 + FldLen3 + EaMLen + (Frest1 / 3 * 2)
        FldChr4 = FldPnt3 + EaMLen + 2
        FldChr5 = FldChr4 + FldLen4 + 10
        FldPnt4 = FldChr5 + FldLen5 + EaMLen
        ' The price and amount columns each begin with a field FldLen8 wide for MDLR, and the
        ' value starts at FldChr7 or FldChr9. FldPnt6 is the right edge of the table.
        FldChr6 = FldPnt4 + EaMLen - 2
        FldChr7 = FldChr6 + FldLen8 + 2
        FldPnt5 = FldChr7 + FldLen6 + EaMLen
        FldChr8 = FldPnt5 - 2 + EaMLen
        FldChr9 = FldChr8 + FldLen8 + 2
        FldPnt6 = FldChr9 + FldLen7 + EaMLen
        ' The print dialog is shown only while FSTPRT is Y. Any result other than 1 sets STOP, and
        ' accepting sets N, so later calls skip the dialog.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If
        ' On cancel, Rs4 and Conn4 are closed, RsOp4 is set to N, the controls are hidden, and
        ' CmdEnd becomes a large button for returning to the main screen.
        If FSTPRT = "STOP" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            Call ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = ScrRate * 2500
            CmdEnd.Left = ScrRate2 * 2000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 5600
            Exit Sub
        End If
        HAVEPRT = "N"
        ' PAGEHIGH is the vertical budget for one page. PAGEREST counts it down and forces a page
        ' break when a 300-high row no longer fits; drawing starts at CY 400.
        PAGEHIGH = 14000
        PAGEREST = PAGEHIGH
        CX = 200
        CY = 400
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        Rect = 1
        Pag = 1
        ' The sizing loop left Rs4 at EOF, so it is rewound before printing.
        If Rs4.RecordCount > 0 Then Rs4.MoveFirst()

        Do While Rs4.EOF = False
            TtlLin = 2
            If IsDBNull(Rs4.Fields("OTL1").Value) = False AndAlso Rs4.Fields("OTL1").Value <> "" Then
                ' OMK is the first 70 characters of the order header, which is set only on the
                ' first row of each PINO group.
                OMK = Mid(Rs4.Fields("OTL1").Value, 1, 70)
            Else
                OMK = ""
            End If
            For Idx = 1 To 10
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(Idx, "##")
                ElseIf OptDes1.Checked = True Then
                    DESVAR1 = "DESE" & Format(Idx, "##")
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" & Format(Idx, "##")
                Else
                    DESVAR1 = "DES" & Format(Idx, "##")
                End If
                If Idx > 1 Then
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                        TtlLin = TtlLin + 1
                    End If
                End If
            Next
            BndLin = 0
            TtlLin = TtlLin + BndLin
            TOPRINT = "Y"
            HAVEPRT = "Y"
            ' With Rect 1 this draws the page title (EngTitle gets MTIT 0 on page 1 and 1 after
            ' that), then a 300-high header row with thick outer rules and thin inner rules, then
            ' the column titles from ClmTle.
            If Rect = 1 Then
                Printer.CurrentX = CX
                Printer.CurrentY = CY
                If Pag = 1 Then
                    MTIT = "0"
                    Call EngTitle()
                Else
                    MTIT = "1"
                    Call EngTitle()
                End If
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 300
                LINH = 300
                CY = Printer.CurrentY
                Printer.DrawWidth = 4
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                    Printer.Line(FldPnt1, CY, FldPnt6, CY)
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                End If
                Call ClmTle()
                ' On page 1 only, Text820 and then Text821, when filled, each get their own
                ' centred row below the column titles and each take 300 from PAGEREST.
                If Pag = 1 Then
                    If Trim(Text820.Text) <> "" Then
                        CY = CY + LINH
                        LINH = 300
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 4
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                        End If
                        ' The x position is the table span minus the text width, halved. FldPnt6
                        ' 10000, FldPnt1 200 and a text width of 3000 give 3395.
                        Printer.CurrentX = ((FldPnt6 - FldPnt1 - 10 - (g.MeasureString(Text820.Text, XFont).Width * 15)) / 2)
                        Printer.CurrentY = CY + 30
                        If TOPRINT = "Y" Then Printer.Print(Text820.Text)
                        PAGEREST = PAGEREST - LINH
                        If Trim(Text821.Text) <> "" Then
                            CY = CY + LINH
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            If TOPRINT = "Y" Then
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                            End If
                            Printer.CurrentX = ((FldPnt6 - FldPnt1 - 10 - (g.MeasureString(Text821.Text, XFont).Width * 15)) / 2)
                            Printer.CurrentY = CY + 30
                            If TOPRINT = "Y" Then Printer.Print(Text821.Text)
                            Printer.DrawWidth = 2
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + LINH
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH)
                            PAGEREST = PAGEREST - LINH
                        Else
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 2
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH)
                        End If
                    End If
                End If
                ' The order header row is drawn before the first item, with its text starting at
                ' the second rule, FldPnt2.
                If OMK <> "" Then
                    CY = CY + LINH
                    LINH = 300
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 4
                    If TOPRINT = "Y" Then
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                    End If
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH)
                    PAGEREST = PAGEREST - LINH
                End If
                ' FldKind prints the record's first line with MTIT 1 and xxi 1, and a thin rule is
                ' then drawn across at CY.
                MTIT = "1"
                Idx = 1
                xxi = Idx
                Call FldKind()
                Printer.DrawWidth = 2
                If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt6, CY)
                Rs4.MoveNext()
            Else
                For Idx = 1 To TtlLin
                    xxi = Idx
                    If PAGEREST >= LINH Then
                        If Idx = 1 Then
                            If OMK <> "" Then
                                LINH = 300
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                Printer.DrawWidth = 4
                                If TOPRINT = "Y" Then
                                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                End If
                                Printer.CurrentX = FldPnt2
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print(OMK)
                                Printer.DrawWidth = 2
                                If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH)
                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH
                            End If
                        End If
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        CY = Printer.CurrentY
                        LINH = 300
                        MTIT = "2"
                        Call FldKind()
                    Else
                        ' When a line no longer fits, Idx is stepped back so that Next returns to
                        ' the same line on the new page. The page is closed with a thick rule and
                        ' a bold page number at FONTSZ, right-aligned 300 in from the right edge.
                        ' The new page then gets the title with MTIT 1 and the column header row
                        ' before the line is retried.
                        Idx = Idx - 1
                        Printer.DrawWidth = 4
                        Printer.FontBold = True
                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt6, CY)
                        CY = CY + 10
                        Printer.CurrentY = CY
                        Printer.FontSize = FONTSZ
                        Printer.FontBold = True
                        Printer.CurrentX = FldPnt6 - (g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15) - 300
                        If TOPRINT = "Y" Then Printer.Print("PAGE   " & Format(Pag, "####"))
                        Printer.FontBold = False
                        Printer.DrawWidth = 2
                        Pag = Pag + 1
                        CX = 200
                        CY = 400
                        PAGEREST = PAGEHIGH
                        If TOPRINT = "Y" Then Printer.NewPage()
                        TOPRINT = "Y"
                        MTIT = "1"
                        Call EngTitle()
                        PAGTRN = "Y"
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 300
                        LINH = 300
                        CY = Printer.CurrentY + 100
                        Printer.DrawWidth = 4
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                            Printer.Line(FldPnt1, CY, FldPnt6, CY)
                        End If
                        Printer.DrawWidth = 2
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        End If
                        Call ClmTle()
                        CY = CY + LINH
                    End If
                Next
                Rs4.MoveNext()
            End If
        Loop
        ' A thick rule closes the last row of the table.
        If TOPRINT = "Y" Then
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt6, CY)
        End If
        ' JalrinexInvP3 runs while Rs4 and Conn4 are still open; they are closed only after it
        ' returns.
        Call JalrinexInvP3()
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        ' EndDoc ends the print job only when at least one record reached the printing loop,
        ' because HAVEPRT is set there.
        If HAVEPRT = "Y" Then Printer.EndDoc()
        ' The controls are hidden and CmdEnd becomes the one button for leaving the finished
        ' print.
        Call ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
