' Prints an invoice from the line-item records in Rs4 in three stages: an optional price
' recalculation with a chance to abort, a column-sizing loop, and a printing pass. The sizing loop
' measures each record's item number, code number, description, quantity, unit, unit price and
' amount text with the current font, keeps the widest of each, and lowers the font one point per
' pass until the total width leaves enough room. During sizing it also renumbers ITMREC, writes an
' order heading into OTL1 on the first record of each PINO run, and totals the rounded line
' amounts in TAMT. The printing pass walks Rs4 again, drawing rule lines at the computed FldPnt
' positions and calling EngTitle, ClmTle and FldKind, while CY, LINH and PAGEREST track the
' vertical cursor and remaining page height. JalrinexInvP3 runs before Rs4 and Conn4 are closed,
' and the method ends by showing CmdEnd with a message.
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

#Region "Program JALRINEX GALDENIA -- 20040615--20050101 "
    ''' <summary>
    ''' Relies on Rs4 and Conn4 being open on entry; every path that leaves this method either
    ''' closes them itself or calls CloseRsConn.
    ''' </summary>
    Sub JalrinexInvP()  'ToPrt is necessary for Invoice and Packing list
        ToPrt = "Y"   'ToPrt is necessary for Invoice and Packing list
        ' Only the STA, STB and STM case types get the recalculation and the confirmation prompt;
        ' every other case type keeps ToPrt at "Y" and goes straight to printing.
        If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then 'Add STA 20070306
            'RS4 need to changge to RS7 firstly in order to reclacute USDCBC, and then change RS7 back to RS4
            'RS4 不是叫出 ExpTable 的資料 : RS4 的資料來自 PINO LIST 依不同要求產生於不同目錄如 Kb\Ea\..RSEXPORT\...USDCBC.MDB
            Call Rs4ChangeToRs7ThenToRs4() 'EdiT93.Frm.Jalrinex: JALRINEX GALDENIA EXPORT -- WHEN JALRINEX GALDENIA LAST DESTADDR IN REPORT Updated on 20050706
            '以上 既是 PinoList ==>  RSxxx\...Rs4...MDB 的資料 動作內容:
            'Rs4 NEW DBCI = NEW JALRINEX+ NEW S_CHARGE, NEW OFD = FCTY PRICES - NEW DBCI,
            'Rs7 NEW FOBCBC = Rs4 NEW DBCI,  NEW UPCBC <== RS7.FOBCBC/PINO_SUM_QUANTITY: BE SURE THAT UPCBC == FOBCBC/QUANTITY
            If NewDci <> ExpTableStru.MDCI Then
                ' The title bar shows the recalculated totals so the user can judge them before
                ' answering; TAMT here still holds its value from before this method, because it
                ' is reset and recomputed only later, in the sizing loop.
                Me.Text = " 總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & CStr(TAMTCBC) & "  [成交價]: " & TAMT ' REMARK 加 TAMT 同 ExpData . 同      
                ' Only when NewDci differs from MDCI is the user asked, and answering No sets
                ' ToPrt to "N" so that nothing is printed.
                ProSinMdl01.MsgResponse = MsgBox("此張 INVOICE 重算後金額如最上面所示 ! [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                If ProSinMdl01.MsgResponse = vbYes Then
                    ToPrt = "Y"
                Else
                    ToPrt = "N"
                End If
            End If
        End If
        ' Declining closes the record connections and this form and returns to EXPALL without
        ' measuring or printing anything.
        If ToPrt <> "Y" Then '詢問是否想列印 Invoice 及 Packing List??
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show() 'Add VB6. 20070718
            Exit Sub
        End If
        'PRINT INVOICE
        FONTSZ = 11
        ' Starting DifLen below 15 forces at least one sizing pass.
        DifLen = 0
        Dim I As Integer

        ' Each pass measures all records at FONTSZ and leaves when the leftover width DifLen
        ' reaches 15; every pass that leaves less room lowers FONTSZ by one point and measures
        ' again.
        Do While DifLen < 15

            ' The widths are running maxima, so they must be cleared each pass; otherwise widths
            ' measured at the larger font would survive into the smaller-font pass.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            Frest1 = 0 : Frest2 = 0 : Frest3 = 0
            ' XFont is rebuilt at the current FONTSZ so that every MeasureString call in this pass
            ' uses the size being tried.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

            ' TAMT is cleared each pass so that remeasuring does not add the line amounts more
            ' than once.
            TAMT = 0
            PIRECNO = 1
            If Rs4.RecordCount > 0 Then
                ' Requery before choosing the index so the walk sees the current data; a PIQT of
                ' "CMB" selects the PINOFCTY order, and any other value selects FCTYPINO.
                Call Rs4.Requery()
                If ExpTableStru.PIQT = "CMB" Then
                    Rs4.Index = "PINOFCTY"
                Else
                    Rs4.Index = "FCTYPINO"
                End If
                Call Rs4.MoveFirst() 'CN_OK_Tes.Frm Apply When Lost Data Display Update for Export Conveying 
                While Not Rs4.EOF
                    ' ITMREC is rewritten 1, 2, 3... in the chosen index order, so item numbers
                    ' follow the printed sequence.
                    Rs4.Fields("ITMREC").Value = PIRECNO
                    Call Rs4.Update()
                    Call Rs4.MoveNext()
                    PIRECNO = PIRECNO + 1
                End While
                Call Rs4.MoveFirst() 'CN_OK_Tes.Frm Apply When Lost Data Display for Export Conveying 
                OPINO = Rs4.Fields("PINO").Value
                ' A null or zero BATCH gives a heading with no bracketed batch, e.g. PINO A1 with
                ' BATCH 3 gives "... NO. A1[3] <<<<<".
                If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                Else
                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                End If
                Call Rs4.Update() : Rs4.MoveFirst()
            End If
            ' The column headings set the minimum widths: FldLen1 for the item column, FldLen10
            ' for the code-number and description columns together, and FldLen9 for quantity and
            ' unit together; every text width is scaled by 15.
            Text61.Text = g.MeasureString("ITEM", XFont).Width * 15
            FldLen1 = CDbl(Text61.Text)
            Text610.Text = g.MeasureString("DESCRIPTION OF GOODS & SPECIFICATION", XFont).Width * 15
            FldLen10 = CDbl(Text610.Text)
            Text69.Text = g.MeasureString("QUANTITY/UNIT", XFont).Width * 15
            FldLen9 = CDbl(Text69.Text)

            Do Until Rs4.EOF
                ' InvUnit runs for each record before that record's widths are measured.
                InvUnit()
                Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' With OptNbr6 chosen the code-number column gets no width; otherwise the chosen
                ' option decides which number field (CODENBR, CBCNBR, NBR, OURNBR, FCTYNBR or
                ' PINBR) is measured.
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
                ' Description fields are named by a prefix plus 1 to 10, e.g. OptDes0 with I = 3
                ' gives "DESP3" and I = 10 gives "DESP10"; the 240 added to each width leaves an
                ' indent, and null fields count as 0.
                For I = 1 To 10
                    If OptDes0.Checked Then
                        DESVAR1 = "DESP" & Format(I, "##")
                    ElseIf OptDes1.Checked Then
                        DESVAR1 = "DESE" & Format(I, "##")
                    ElseIf OptDes2.Checked Then
                        DESVAR1 = "DESC" & Format(I, "##")
                    Else
                        DESVAR1 = "DES" & Format(I, "##")
                    End If
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                        Text63.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15 + 240
                    Else
                        Text63.Text = 0
                    End If
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                Next I

                BndLin = 0

                ' The 30 added to the quantity width is padding in front of the unit column.
                Text64.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                If OptKind1.Checked = True Then
                    Text65.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Else
                    Text65.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                End If
                ' When quantity plus unit is narrower than the "QUANTITY/UNIT" heading, both
                ' widths are increased; e.g. FldLen9 = 900, FldLen4 = 300, FldLen5 = 200 makes
                ' FldLen4 500, and then FldLen5, computed from the already widened FldLen4,
                ' becomes 300.
                If FldLen4 + FldLen5 < FldLen9 Then
                    FldLen4 = FldLen4 + (FldLen9 - FldLen4 - FldLen5) / 2
                    FldLen5 = FldLen5 + (FldLen9 - FldLen4 - FldLen5) / 2
                End If
                ' OptKind1 prices from UPCBC, OptKind3 from QUP and any other choice from UPINV;
                ' OptDci0, 1, 3 and 4 give 0, 1, 3 or 4 decimals and anything else gives 2, e.g.
                ' UPCBC 12.5 with OptDci3 stores "12.500" in MQUP.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "#########0")
                    ElseIf OptDci1.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                    Else
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                    End If
                ElseIf OptKind3.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "#########0")
                    ElseIf OptDci1.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                    Else
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                    End If
                Else
                    If OptDci0.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "#########0")
                    ElseIf OptDci1.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                    Else
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                    End If
                End If
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                ' The line amount is the formatted unit price MQUP times PSHQTY, rounded to 2
                ' decimals before it is added, e.g. MQUP "0.333" times 7 is 2.331, which adds 2.33
                ' to TAMT; under OptKind1 a row with null UPCBC adds nothing and does not
                ' remeasure the amount column.
                If OptKind1.Checked = True Then
                    If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00")) ' 10.00 would be shown 10 not 10.00; 因為 CDbl 要修改, TAMT=0 計算匯率用 
                    End If
                ElseIf OptKind3.Checked = True Then
                    Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00")) ' 因為 CDbl 要修改, TAMT=0 計算匯率用 
                Else
                    Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00")) ' 因為 CDbl 要修改, TAMT=0 計算匯率用 
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)

                ' MDLR is printed ahead of both the unit price and the amount, so its width is
                ' later counted twice in TtlWidth.
                Text68.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                PIRECNO = PIRECNO + 1
                ExpTableStru.PINO = Rs4.Fields("PINO").Value
                Call Rs4.MoveNext()

                ' After moving on, the first record of each new PINO run gets its own order
                ' heading in OTL1, which the printing pass prints above that group.
                If Not Rs4.EOF Then
                    If Rs4.Fields("PINO").Value <> OPINO Then
                        OPINO = Rs4.Fields("PINO").Value
                        ExpTableStru.PINO = Rs4.Fields("PINO").Value
                        If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                        Else
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                        End If
                        Call Rs4.Update()
                    End If
                End If
            Loop
            ' If code number plus description is narrower than its heading, the heading width
            ' FldLen10 is used instead, and the spare width Frest1 is later split one third before
            ' the code-number column and two thirds after the description.
            If FldLen2 + FldLen3 < FldLen10 Then
                Frest1 = FldLen10 - FldLen2 - FldLen3
                TtlWidth = FldLen1 + FldLen10 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + (FldLen8 * 2)
            Else
                Frest1 = 0
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + (FldLen8 * 2)
            End If
            ' 'end of PRINT INVOICE
            ''''''''''define columns
            DifLen = 10773 - TtlWidth - 12

            ' DifLen is the width left over from the fixed line width, and EaMLen shares it out as
            ' padding on both sides of five columns, e.g. TtlWidth 10000 leaves DifLen 761 and
            ' EaMLen = Int(761 / 10) = 76; padding under 20 counts as too tight and lowers the
            ' font.
            If DifLen >= 14 Then
                EaMLen = Int(DifLen / 5 / 2)
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                Else
                    EaMLen = EaMLen
                End If
            Else
                FONTSZ = FONTSZ - 1
            End If
        Loop

        'Print Invoice
        FldPnt1 = 200
        ' The FldPnt values are the x positions of the vertical rules drawn below, and the FldChr
        ' values lie between them, each gap padded by EaMLen; e.g. EaMLen 76 and FldLen1 400 give
        ' FldChr1 = 279 and FldPnt2 = 755.
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen + Frest1 / 3
        FldChr3 = FldChr2 + FldLen2 + EaMLen
        FldPnt3 = FldChr3 + FldLen3 + EaMLen + Frest1 / 3 * 2
        FldChr4 = FldPnt3 + EaMLen + 2
        FldChr5 = FldChr4 + FldLen4 + 10
        FldPnt4 = FldChr5 + FldLen5 + EaMLen
        ' FldChr6 and FldChr8 each reserve FldLen8 before FldChr7 and FldChr9, which is room for
        ' the MDLR text ahead of the unit price and the amount.
        FldChr6 = FldPnt4 + EaMLen - 2
        FldChr7 = FldChr6 + FldLen8 + 2
        FldPnt5 = FldChr7 + FldLen6 + EaMLen
        FldChr8 = FldPnt5 - 2 + EaMLen
        FldChr9 = FldChr8 + FldLen8 + 2
        FldPnt6 = FldChr9 + FldLen7 + EaMLen

        ''''''''''end of define columns
        If FSTPRT = "Y" Then
            ' The print dialog is shown only while FSTPRT is "Y"; OK sets it to "N", and any other
            ' result sets it to "STOP".
            ProSinMdl01.AA = PDialog1.ShowDialog
            If ProSinMdl01.AA <> Windows.Forms.DialogResult.OK Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If

        ' Cancelling closes Rs4 and Conn4 here, so JalrinexInvP3 is never reached, and leaves
        ' CmdEnd as the visible control with a cancel message, sized by ScrRate vertically and
        ' ScrRate2 horizontally.
        If FSTPRT = "STOP" Then
            Rs4.Close()
            Conn4.Close()
            ProSinMdl01.RsOp4 = "N"
            Call ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = ProSinMdl01.ScrRate * 2500
            CmdEnd.Left = ProSinMdl01.ScrRate2 * 2000
            CmdEnd.Height = ProSinMdl01.ScrRate * 600
            CmdEnd.Width = ProSinMdl01.ScrRate2 * 5600
            Exit Sub
        End If

        ' HAVEPRT stays "N" unless the printing loop handles at least one record, and EndDoc is
        ' called only when it is "Y".
        HAVEPRT = "N" 'VB6
        ' PAGEREST is the height still free on the current page; each printed row subtracts LINH,
        ' and the page break resets it to PAGEHIGH.
        PAGEHIGH = 14000
        PAGEREST = PAGEHIGH
        CX = 200
        CY = 400
        Printer.FontName = "TIMES NEW ROMAN"

        Printer.DrawStyle = 0
        Rect = 1
        Pag = 1
        ' Printing walks the records in the same index order used for the numbering and sizing.
        Call Rs4.MoveFirst()
        Do Until Rs4.EOF
            TtlLin = 2
            If Not IsDBNull(Rs4.Fields("OTL1").Value) AndAlso Rs4.Fields("OTL1").Value <> "" Then
                ' Only the first 70 characters of the OTL1 order heading are printed.
                OMK = Mid(Rs4.Fields("OTL1").Value, 1, 70)
            Else
                OMK = ""
            End If
            ' TtlLin starts at 2 and gains one for each non-blank description line after the
            ' first, e.g. three filled description fields give TtlLin = 4.
            For I = 1 To 10
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(I, "##")
                ElseIf OptDes1.Checked Then
                    DESVAR1 = "DESE" & Format(I, "##")
                ElseIf OptDes2.Checked Then
                    DESVAR1 = "DESC" & Format(I, "##")
                Else
                    DESVAR1 = "DES" & Format(I, "##")
                End If
                If I > 1 Then
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                End If
            Next I
            BndLin = 0

            TtlLin = TtlLin + BndLin
            TOPRINT = "Y"
            HAVEPRT = "Y"

            ' While Rect is 1 a record takes the page-header path, which draws titles, the heading
            ' box and only its first line; otherwise its lines are printed one by one with page
            ' breaks.
            If Rect = 1 Then
                Printer.CurrentX = CX
                Printer.CurrentY = CY
                If Pag = 1 Then
                    MTIT = "0"
                    EngTitle()
                Else
                    MTIT = "1"
                    EngTitle()
                End If
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 300
                LINH = 300
                CY = Printer.CurrentY
                Printer.DrawWidth = 4
                If TOPRINT = "Y" Then
                    ' Outer rules are drawn at width 4 and the inner column separators at width 2;
                    ' the heading row is LINH = 300 high.
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt1, CY, FldPnt6, CY, -1, False, False)
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                End If

                ClmTle()
                ' The Text820 and Text821 banner rows appear only on page 1, each centred within
                ' the span from FldPnt1 to FldPnt6 and each taking one 300-high row from PAGEREST.
                If Pag = 1 Then
                    If Trim(Text820.Text) <> "" Then
                        CY = CY + LINH
                        LINH = 300
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 4
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                        End If
                        Printer.CurrentX = (FldPnt6 - FldPnt1 - 10 - g.MeasureString(Text820.Text, XFont).Width * 15) / 2
                        Printer.CurrentY = CY + 30
                        If TOPRINT = "Y" Then Printer.Print(Text820.Text)
                        PAGEREST = PAGEREST - LINH
                        If Trim(Text821.Text) <> "" Then
                            CY = CY + LINH
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            If TOPRINT = "Y" Then
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                            End If
                            Printer.CurrentX = (FldPnt6 - FldPnt1 - 10 - g.MeasureString(Text821.Text, XFont).Width * 15) / 2
                            Printer.CurrentY = CY + 30
                            If TOPRINT = "Y" Then Printer.Print(Text821.Text)
                            Printer.DrawWidth = 2
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + LINH
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH, -1, False, False)
                            PAGEREST = PAGEREST - LINH
                        Else
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 2
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH, -1, False, False)
                        End If
                    End If
                End If
                ' The order heading row is printed starting at the code-number column, then ruled
                ' off underneath.
                If OMK <> "" Then
                    CY = CY + LINH
                    LINH = 300
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 4
                    If TOPRINT = "Y" Then
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                    End If

                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH, -1, False, False)
                    PAGEREST = PAGEREST - LINH

                End If
                '''''''''''''''''''''''''''''
                MTIT = "1"
                For I = 1 To 1
                    xxi = I
                    FldKind()
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt6, CY, -1, False, False)
                Next I

                Rs4.MoveNext()
            Else
                For I = 1 To TtlLin
                    xxi = I

                    If PAGEREST >= LINH Then

                        If I = 1 Then
                            If OMK <> "" Then
                                LINH = 300
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                Printer.DrawWidth = 4
                                If TOPRINT = "Y" Then
                                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                                End If
                                Printer.CurrentX = FldPnt2
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print(OMK)
                                Printer.DrawWidth = 2
                                If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH, -1, False, False)
                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH
                            End If
                        End If
                        '''''''''''''''''''''''''''''
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        CY = Printer.CurrentY
                        LINH = 300
                        MTIT = "2"

                        FldKind()
                    Else
                        I = I - 1
                        Printer.DrawWidth = 4
                        Printer.FontBold = True
                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt6, CY, -1, False, False)

                        CY = CY + 10
                        Printer.CurrentY = CY
                        Printer.FontSize = FONTSZ
                        Printer.FontBold = True
                        ' The page number is right-aligned 300 short of the last rule, drawn just
                        ' below the closing rule of the page.
                        Printer.CurrentX = FldPnt6 - (g.MeasureString("PAGE " & Format(Pag, "####"), XFont).Width * 15) - 300
                        If TOPRINT = "Y" Then Printer.Print("PAGE   " & Format(Pag, "####"))
                        Printer.FontBold = False

                        Printer.DrawWidth = 2
                        Pag = Pag + 1

                        ' The new page restarts the cursor at CX 200, CY 400 with the full
                        ' PAGEHIGH free, then reprints the title with MTIT "1" and the column
                        ' heading box 100 lower than on page 1.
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
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt1, CY, FldPnt6, CY, -1, False, False)
                        End If
                        Printer.DrawWidth = 2
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                        End If

                        ClmTle()
                        CY = CY + LINH
                    End If

                Next I
                Rs4.MoveNext()
            End If
        Loop
        ' A closing width-4 rule is drawn under the last printed row.
        If TOPRINT = "Y" Then
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt6, CY, -1, False, False)
        End If

        ' JalrinexInvP3 runs while Rs4 and Conn4 are still open.
        Call JalrinexInvP3()
        ' RsOp4 is set to "N" once Rs4 and Conn4 are closed here.
        Rs4.Close()
        Conn4.Close()
        ProSinMdl01.RsOp4 = "N"

        ' With no records handled, HAVEPRT is still "N", so no document is ended.
        If HAVEPRT = "Y" Then Printer.EndDoc()
        Call ControlHide()
        ' CmdEnd is shown with the finished message and resized with the ScrRate factors.
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ProSinMdl01.ScrRate * 1750
        CmdEnd.Left = ProSinMdl01.ScrRate2 * 1500
        CmdEnd.Height = ProSinMdl01.ScrRate * 500
        CmdEnd.Width = ProSinMdl01.ScrRate2 * 2000
    End Sub
#End Region
End Class
