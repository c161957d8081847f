' Turns the item rows of an open Rs4 recordset into rows of Rs21. It works through form-level
' fields and the form's option buttons, and OriPOld2 takes no parameters. OriPOld2 walks Rs4 in
' three loops. The first numbers ITMREC. The second measures widths, totals amounts and stamps
' order headers into OTL1. After a requery, the third reads ITMREC and OTL1 back to build one Rs21
' row per item. Fields such as OPINO, NBRLINE, TtlLin, FldLen4, FldLen7, BTL1WIDTH and TAMT carry
' values from one loop to the next, and some are never reset, so they also carry over between
' calls. The call ends by hiding the form's other controls and leaving only the finish button on
' screen.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the customs export rows in Rs21 from the item rows in Rs4. Pass one numbers items,
    ''' measures column widths, totals amounts and writes order headers into OTL1. Pass two rereads
    ''' Rs4 in print order and adds one Rs21 row per item. Rs4 and Conn4 are closed at the end, so
    ''' they must be reopened before another call.
    ''' </summary>
    Public Sub OriPOld2()
        ' Every MeasureString call in this method uses XFont, so BTL1WIDTH, FldLen4 and FldLen7
        ' end up as widths of text in 11-point Times New Roman. Changing the font name or size
        ' here changes every stored width. A new Font object is made on each call.
        XFont = New Font("TIMES NEW ROMAN", 11)
        ' Rs21 is opened only when RsOp21 is not "Y"; otherwise the open recordset is reused as it
        ' is.
        If RsOp21 = "Y" Then Else OpenRs21()
        ' PIRECNO is the next ITMREC to hand out. Starting it at 1 makes the first row in index
        ' order the ITMREC 1 row, which pass two gives the invoice preamble.
        PIRECNO = 1
        ' The numbering and the first order header are done only when the recordset reports rows.
        If Rs4.RecordCount > 0 Then
            ' The chosen index fixes the order in which ITMREC numbers are handed out. In most
            ' cases that numbering is also the print order in pass two.
            If OptKind1.Checked Then
                ' Setting Index changes the order in which MoveFirst and MoveNext walk Rs4. ADO
                ' raises an error here if the provider cannot use the named index.
                Rs4.Index = "FCTYPINO"
            Else
                ' Any kind option other than OptKind1 numbers the rows in PINOSRCN order.
                Rs4.Index = "PINOSRCN"
            End If

            ' MoveFirst after the Index change puts the cursor on the first row of the new order,
            ' so numbering starts there rather than wherever the cursor stood before.
            Rs4.MoveFirst()
            Do While Rs4.EOF = False
                ' ITMREC runs 1, 2, 3 and so on in index order with no gaps. Pass two treats
                ' ITMREC 1 as the item that gets the invoice preamble.
                Rs4.Fields("ITMREC").Value = PIRECNO
                ' Each row's new number is stored before the cursor moves on, so the requery later
                ' in this method reads back every ITMREC written here.
                Rs4.Update()
                Rs4.MoveNext()
                ' After the loop PIRECNO is one more than the number of rows. For example, it is 4
                ' after three rows.
                PIRECNO = PIRECNO + 1
            Loop
            ' Returns to the row that just received ITMREC 1, so its order number and batch seed
            ' OPINO and the first header.
            Rs4.MoveFirst()
            ' OPINO starts as the first row's order number, so the first header is written here
            ' rather than by the order-change check in the loop below.
            OPINO = Rs4.Fields("PINO").Value
            ' The first header has no ">>>>> <<<<<" markers, unlike later ones. A null or zero
            ' BATCH gives "ORDER [PEDIDO] NO. 123"; BATCH 2 gives "ORDER [PEDIDO] NO. 123[2]".
            If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                Rs4.Fields("OTL1").Value = "ORDER [PEDIDO] NO. " & OPINO
            Else
                Rs4.Fields("OTL1").Value = "ORDER [PEDIDO] NO. " & OPINO & "[" &
                Rs4.Fields("BATCH").Value & "]"
            End If
            ' Stores the header on the first row, replacing any OTL1 that row held before this
            ' call.
            Rs4.Update()
            ' Rewinds so the measuring pass starts at the first row.
            Rs4.MoveFirst()
        End If


        ' Restarts the count. The loop below renumbers ITMREC only for OptKind1, and in the same
        ' index order, so the numbers come out as in the loop above.
        PIRECNO = 1
        ' When the block above ran, the measuring loop starts on the first row. On an empty
        ' recordset EOF is already true and the body never runs. Each turn handles the current
        ' row, then steps forward and may stamp a header on the row it lands on.
        Do While Rs4.EOF = False
            ' TtlLin is reset per row here, but the line count that gname depends on is made in
            ' pass two.
            TtlLin = 1
            ' The AndAlso keeps Trim away from a null BTL1. A null or all-blank BTL1 counts as
            ' width 0.
            If IsDBNull(Rs4.Fields("BTL1").Value) = False AndAlso
            Trim(Rs4.Fields("BTL1").Value) <> "" Then
                ' The MeasureString width is multiplied by 15, so a 40 pixel text gives 600.
                ' BTL1WIDTH keeps the widest BTL1 seen and is only ever raised in this method.
                BTLLEN = (g.MeasureString(Rs4.Fields("BTL1").Value, XFont).Width() * 15)
            Else
                ' A zero width cannot raise BTL1WIDTH, so blank rows leave the maximum alone.
                ' BTL1WIDTH is not reset in this method, so its value can include rows measured in
                ' an earlier call.
                BTLLEN = 0
            End If
            If BTLLEN > BTL1WIDTH Then
                BTL1WIDTH = BTLLEN
            End If
            ' For any CaseType other than "RT", no tax-number width is measured here, so FldLen4
            ' can only be raised by the brand measuring in pass two.
            If CaseType = "RT" Then
                ' Only the RT case measures the "TAX NO:" text. FldLen4 is a running maximum, and
                ' the brand measuring in pass two can raise it further.
                If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                    ' Text6(4) holds the measured width as text and is read back with CDbl, so the
                    ' control serves as scratch storage for the comparison.
                    Text6(4).Text = g.MeasureString("TAX NO: " & Rs4.Fields("NCMNBR").Value, XFont).Width() * 15
                    ' The comparison is strict, so a width equal to FldLen4 leaves it unchanged.
                    ' The text was written and is read back under the same current culture, so the
                    ' number survives the round trip.
                    If CDbl(Text6(4).Text) > FldLen4 Then
                        FldLen4 = CDbl(Text6(4).Text)
                    End If
                End If
            End If
            ' The kind option picks the price field: OptKind1 uses UPCBC, OptKind3 QUP, Optkind4
            ' UPUDR, and any other choice UPINV. The decimal option picks the format: OptDci0
            ' gives no decimals, OptDci1 one, OptDci3 three, OptDci4 four, and any other choice
            ' two. MQUP keeps the formatted text, for example 12.5 with "######0.00" gives
            ' "12.50", and that text is what gets multiplied for the amount.
            If OptKind1.Checked = True Then
                If OptDci0.Checked = True Then
                    ' With no decimals, the measured text uses "##########", which turns a zero
                    ' price into an empty string, while MQUP uses "#########0" and holds "0". A
                    ' price of 7.6 gives "8" in both.
                    Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width() * 15
                    MQUP = Format(Rs4.Fields("UPCBC").Value, "#########0")
                Else
                    If OptDci1.Checked = True Then
                        ' With one decimal, 12.34 becomes "12.3", so MQUP and the amount below use
                        ' 12.3, not 12.34.
                        Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width() * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                    Else
                        If OptDci3.Checked = True Then
                            ' With three decimals, 2.5 becomes "2.500". The trailing zeros widen
                            ' the measured text but do not change the amount.
                            Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width() * 15
                            MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                        Else
                            If OptDci4.Checked = True Then
                                ' With four decimals, 3.14159 becomes "3.1416", and that rounded
                                ' value is what later multiplies the quantity.
                                Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width() * 15
                                MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                            Else
                                ' Any other decimal choice uses two decimals. For example, 0.5
                                ' gives "0.50", because the 0 before the point forces a leading
                                ' digit.
                                Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width() * 15
                                MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                            End If
                        End If
                    End If
                End If
            Else
                ' The OptKind3 branch repeats the same five formats on QUP. Only the field read
                ' differs from the UPCBC branch, so a change to one format has to be made in all
                ' four kind branches.
                If OptKind3.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text6(7).Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width() * 15
                        MQUP = Format(Rs4.Fields("QUP").Value, "#########0")
                    Else
                        If OptDci1.Checked = True Then
                            Text6(7).Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width() * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then
                                Text6(7).Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width() * 15
                                MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then
                                    Text6(7).Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width() * 15
                                    MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                Else
                                    Text6(7).Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width() * 15
                                    MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    ' The Optkind4 branch mirrors the others on UPUDR, measuring and formatting
                    ' with the same pattern for each decimal choice.
                    If Optkind4.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "##########"), XFont).Width() * 15
                            MQUP = Format(Rs4.Fields("UPUDR").Value, "#########0")
                        Else
                            If OptDci1.Checked = True Then
                                Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width() * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width() * 15
                                    MQUP = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width() * 15
                                        MQUP = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                    Else
                                        Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width() * 15
                                        MQUP = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' With none of OptKind1, OptKind3 or Optkind4 checked, UPINV feeds both
                        ' the measured width and MQUP.
                        If OptDci0.Checked = True Then
                            Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width() * 15
                            MQUP = Format(Rs4.Fields("UPINV").Value, "#########0")
                        Else
                            If OptDci1.Checked = True Then
                                Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width() * 15
                                MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width() * 15
                                    MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width() * 15
                                        MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                    Else
                                        Text6(7).Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width() * 15
                                        MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' FldLen7 is the running maximum width of the price column.
            If CDbl(Text6(7).Text) > FldLen7 Then
                ' FldLen7 is only raised, never reset, in this method. It ends as the widest price
                ' text from this call and any earlier one.
                FldLen7 = CDbl(Text6(7).Text)
            End If

            ' The amount is the quantity times the formatted price, rounded to two decimals before
            ' it is added, so TAMT is a sum of per-line rounded amounts. For example, a price of
            ' 1.2345 shown with two decimals becomes "1.23", and 10 pieces add 12.30. TAMT is only
            ' added to in this method, never reset. With OptKind1, a row whose UPCBC is null adds
            ' nothing and leaves Text6(8) unchanged.
            If OptKind1.Checked = True Then
                If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                    Text6(8).Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width() * 15
                    ' MQUP is text, so the multiplication converts it to a number first. With MQUP
                    ' "12.50" and PSHQTY 3, the product 37.5 is formatted as "37.50" and added as
                    ' 37.5.
                    TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                End If
            Else
                If OptKind3.Checked Then
                    ' The OptKind3 branch and the final branch compute the width and the amount
                    ' exactly as OptKind1 does, but they do it for every row.
                    Text6(8).Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width() * 15
                    TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                Else
                    ' The last branch covers Optkind4 and every other kind choice with the same
                    ' width and amount steps.
                    Text6(8).Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width() * 15
                    TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                End If
            End If
            ' Under OptKind1 ITMREC is written again in the same order, so the stored numbers
            ' match those from the first loop.
            If OptKind1.Checked = True Then
                Rs4.Fields("ITMREC").Value = PIRECNO
                Rs4.Update()
                ' PIRECNO advances only here, so under the other kind options it stays at 1
                ' through this loop.
                PIRECNO = PIRECNO + 1
            End If
            ' PINO and OldBatch are taken before MoveNext, so the checks below compare the row
            ' just processed with the next one.
            PINO = Rs4.Fields("PINO").Value
            ' BATCH may be null. OldBatch keeps it unchanged, and the batch test below maps null
            ' to 0 before comparing.
            OldBatch = Rs4.Fields("BATCH").Value
            ' After MoveNext the cursor is on the next row, so any header written below belongs to
            ' that row, not to the one just measured.
            Rs4.MoveNext()
            ' A header for a new order or batch is written onto the next row before that row is
            ' measured, and pass two reads it back from OTL1. Rows that start no group keep
            ' whatever OTL1 they already held.
            If Rs4.EOF = False Then
                ' A new order number gives a marked header, with the batch in brackets when BATCH
                ' is nonzero, for example ">>>>> ORDER [PEDIDO] NO. 124[3] <<<<<".
                If Rs4.Fields("PINO").Value <> OPINO Then
                    ' OPINO now follows the new order number, so later rows of the same order get
                    ' no order header. For example, PINO values 123, 123 and 124 put a header only
                    ' on the third row.
                    OPINO = Rs4.Fields("PINO").Value
                    PINO = Rs4.Fields("PINO").Value
                    ' The same null-or-zero BATCH test as for the first header decides whether the
                    ' brackets appear.
                    If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                    Else
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                    End If
                    ' Stores the header before the loop measures this row on its next turn. Pass
                    ' two reads it back after the requery.
                    Rs4.Update()
                Else
                    ' For the same order, OPINO and PINO are set to the value they already match,
                    ' so only the batch test below can add a header.
                    OPINO = Rs4.Fields("PINO").Value
                    PINO = Rs4.Fields("PINO").Value
                    ' A batch change within the same order gives a header that always shows the
                    ' batch, even when the new batch is zero.
                    If IIf(IsDBNull(OldBatch), 0, OldBatch) <> IIf(IsDBNull(Rs4.Fields("BATCH").Value), 0, Rs4.Fields("BATCH").Value) Then
                        ' Null maps to 0 on both sides, so a change between null and 0 writes no
                        ' header. Order 123 moving from batch 1 to batch 2 writes ">>>>> ORDER
                        ' [PEDIDO] NO. 123[2] <<<<<" on the first row of batch 2.
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                        Rs4.Update()
                    End If
                End If
            End If
        Loop
        xxi = 1
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            If TaxIndex = "Y" Then
                ' Requery reloads Rs4, so pass two reads ITMREC and OTL1 as stored by the updates
                ' above. For STA, STB and STM with TaxIndex "Y", rows come in BRCN order; in every
                ' other case they come in ITMREC order.
                Rs4.Requery()
                Rs4.Index = "BRCN"
            Else
                Rs4.Requery()
                Rs4.Index = "ITMREC"
            End If
        Else
            Rs4.Requery()
            Rs4.Index = "ITMREC"
        End If

        ' MoveFirst is skipped on an empty recordset, where ADO would raise an error; the loop
        ' below then does not run.
        If Rs4.EOF = True And Rs4.BOF = True Then
        Else
            Rs4.MoveFirst()
        End If
        ' Pag is set to 1 and not changed in this method, so the page test below compares Text57
        ' against 1 for every row.
        Rect = 1
        Pag = 1
        xxi = 1
        ' Every Rs4 row adds exactly one Rs21 row whatever the page options say. The page test
        ' below only sets TOPRINT and HAVEPRT.
        Do While Rs4.EOF = False
            TtlLin = 1
            ' OMK3 keeps at most the first 70 characters of the header. OMK and OMK2 keep at most
            ' 90 characters of BTL1 and BTL2, and only for STA, STB and STM.
            If Not IsDBNull(Rs4.Fields("OTL1").Value) AndAlso
            Rs4.Fields("OTL1").Value <> "" Then
                ' gname below reads OTL1 directly, so the cut in OMK3 does not shorten the header
                ' written to Rs21. A 90-character header still gives a 70-character OMK3.
                OMK3 = Mid(Rs4.Fields("OTL1").Value, 1, 70)
            Else
                OMK3 = ""
            End If
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso
                Rs4.Fields("BTL1").Value <> "" Then
                    ' Mid with start 1 and length 90 keeps any text of 90 characters or fewer
                    ' whole.
                    OMK = Mid(Rs4.Fields("BTL1").Value, 1, 90)
                Else
                    OMK = ""
                End If
                If Not IsDBNull(Rs4.Fields("BTL2").Value) AndAlso
                Rs4.Fields("BTL2").Value <> "" Then
                    OMK2 = Mid(Rs4.Fields("BTL2").Value, 1, 90)
                Else
                    OMK2 = ""
                End If
            Else
                ' For any case type other than STA, STB and STM, both remark texts are cleared
                ' even when BTL1 or BTL2 hold text.
                OMK = ""
                OMK2 = ""
            End If
            Lti = 1
            Do While Lti <= 10
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" + Format(Lti, "##")
                Else
                    If OptDes1.Checked Then
                        DESVAR1 = "DESE" + Format(Lti, "##")
                    Else
                        If OptDes2.Checked Then
                            DESVAR1 = "DESC" + Format(Lti, "##")
                        Else
                            DESVAR1 = "DES" + Format(Lti, "##")
                        End If
                    End If
                End If

                If Lti > 1 Then
                    ' The AndAlso keeps Trim away from a null field, so a null or blank line never
                    ' raises TtlLin.
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso
                Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                        TtlLin = Lti
                    End If
                End If
                Lti = Lti + 1
            Loop
            ' After this line TtlLin is between 1 and 5, and the brand and tax lines added later
            ' are zero, so it stays there. The gname branches handle exactly 1 to 5. Any other
            ' value would leave gname as the "" set when the row was created.
            If TtlLin > 5 Then TtlLin = 5
            ' The brand width measured here can still raise FldLen4, even though BndLin is forced
            ' to zero further down.
            If CaseType = "SAYO" Or
            (CaseType = "SOIKON" And PRTFORM = "PIFBND") Then
                ' In this branch BndLin is 1 whenever OptBnd1 is checked, whether or not the brand
                ' text is wider than FldLen4.
                If OptBnd1.Checked Then
                    If Not IsDBNull(Rs4.Fields("FBND").Value) Then
                        ' The measured text is the trimmed FBND followed by the label. For
                        ' example, FBND "XYZ" is measured as "XYZBRAND: ".
                        Text64.Text = g.MeasureString(Trim(Rs4.Fields("FBND").Value) & "BRAND: ", XFont).Width() * 15
                    Else
                        ' A null FBND stores 0 as text, which CDbl below reads as 0, so it cannot
                        ' raise FldLen4.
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
                ' For the NCMPI form outside the SAYO and PIFBND cases, no brand width is measured
                ' and FldLen4 is left alone.
                If PRTFORM = "NCMPI" Then
                    BndLin = 0
                Else
                    If OptBnd1.Checked Then
                        If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                            ' The four texts are joined with no separator. BRAND "AB", MODELA
                            ' "C1", MODELB "D2" and YEA "99" are measured as "ABC1D299". Text610
                            ' and Text611 take the widths of the first pair and the second pair.
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) + Trim(Rs4.Fields("MODELA").Value) +
                            Trim(Rs4.Fields("MODELB").Value) + Trim(Rs4.Fields("YEA").Value), XFont).Width() * 15
                            Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) + Trim(Rs4.Fields("MODELA").Value), XFont).Width() * 15
                            Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value) + Trim(Rs4.Fields("YEA").Value), XFont).Width() * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        ' Text64.Text is compared with 0 as a number. A width below FldLen4 gives
                        ' 1 line and any other nonzero width gives 2. A zero width leaves BndLin
                        ' as the previous row set it.
                        If Text64.Text > 0 Then
                            If CDbl(Text64.Text) < FldLen4 Then
                                BndLin = 1
                            Else
                                BndLin = 2
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
            End If
            ' BndLin is zero from here on, whatever the branches above chose, so brand lines never
            ' add to TtlLin.
            BndLin = 0
            TtlLin = TtlLin + BndLin
            If CaseType = "RT" Then
                ' For RT on the NCMPI form, the tax-number line also needs OptBnd1.
                If PRTFORM = "NCMPI" Then
                    If OptBnd1.Checked Then
                        If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                            NcmLin = 1
                        Else
                            NcmLin = 0
                        End If
                    Else
                        NcmLin = 0
                    End If
                Else
                    ' For RT on any other form, a nonblank NCMNBR alone gives NcmLin 1.
                    If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                        NcmLin = 1
                    Else
                        NcmLin = 0
                    End If
                End If
            Else
                NcmLin = 0
            End If
            ' NcmLin is forced to zero the same way, so a tax-number line never adds to TtlLin.
            NcmLin = 0
            TtlLin = TtlLin + NcmLin

            ' OptPage1 prints from page Text57 onward, OptPage2 only on that page, and otherwise
            ' every page prints. HAVEPRT is only ever set to "Y" here. Text57 must hold a number,
            ' or CDbl raises an error.
            If OptPage1.Checked Then
                ' Pag stays 1, so with OptPage1 rows print only when Text57 holds 1 or less. A
                ' Text57 of "2" sets TOPRINT to "N" for every row.
                If Pag >= CDbl(Text57.Text) Then
                    TOPRINT = "Y"
                    HAVEPRT = "Y"
                Else
                    ' HAVEPRT is left as it was when TOPRINT becomes "N", so it can still hold "Y"
                    ' from an earlier row or an earlier call.
                    TOPRINT = "N"
                End If
            Else
                If OptPage2.Checked Then
                    If Pag = CDbl(Text57.Text) Then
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

            ' FLD1 is the serial number formatted without decimals.
            FLD1 = Format(Rs4.Fields("SRCN").Value, "####")
            ' FldRmkNbr is cleared for each row, so a second number from an earlier row cannot
            ' carry over when the options below leave it unset.
            FldRmkNbr = ""
            ' Only FLD2 goes into gname below. Options 21 and 1 to 5 set a single number and
            ' NBRLINE "1". Options 6 to 20 set a pair of numbers. For these, NBRLINE becomes "2"
            ' only for RT with OptRmk0 and otherwise keeps its earlier value, and FldRmkNbr then
            ' holds the second number of the pair. In every other case FldRmkNbr stays "".
            If OptNbr21.Checked Then
                ' OptNbr21 leaves FLD2 empty, so the item line in gname has two spaces between
                ' SRCN and the description, for example "5  BOLT".
                NBRLINE = "1"
                FLD2 = ""
                FLD3 = ""
            Else
                If OptNbr1.Checked Then
                    NBRLINE = "1"
                    FLD2 = Rs4.Fields("CBCNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr2.Checked Then
                        NBRLINE = "1"
                        FLD2 = Rs4.Fields("NBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr3.Checked Then
                            NBRLINE = "1"
                            FLD2 = Rs4.Fields("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr4.Checked Then
                                NBRLINE = "1"
                                FLD2 = Rs4.Fields("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr5.Checked Then
                                    NBRLINE = "1"
                                    FLD2 = Rs4.Fields("PINBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr6.Checked Then
                                        FLD2 = Rs4.Fields("CODENBR").Value
                                        FLD3 = Rs4.Fields("NBR").Value
                                        If CaseType = "RT" Then
                                            If OptRmk0.Checked Then
                                                NBRLINE = "2"
                                                FldRmkNbr = Rs4.Fields("NBR").Value
                                            End If
                                        End If
                                    Else
                                        If OptNbr7.Checked Then
                                            FLD2 = Rs4.Fields("CODENBR").Value
                                            FLD3 = Rs4.Fields("OURNBR").Value
                                            If CaseType = "RT" Then
                                                If OptRmk0.Checked Then
                                                    NBRLINE = "2"
                                                    FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                End If
                                            End If
                                        Else
                                            If OptNbr8.Checked Then
                                                FLD2 = Rs4.Fields("CODENBR").Value
                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                                If CaseType = "RT" Then
                                                    If OptRmk0.Checked Then
                                                        NBRLINE = "2"
                                                        FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                    End If
                                                End If
                                            Else
                                                If OptNbr9.Checked Then
                                                    FLD2 = Rs4.Fields("CODENBR").Value
                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                    If CaseType = "RT" Then
                                                        If OptRmk0.Checked Then
                                                            NBRLINE = "2"
                                                            FldRmkNbr = Rs4.Fields("PINBR").Value
                                                        End If
                                                    End If
                                                Else
                                                    If OptNbr10.Checked Then
                                                        FLD2 = Rs4.Fields("CBCNBR").Value
                                                        FLD3 = Rs4.Fields("NBR").Value
                                                        If CaseType = "RT" Then
                                                            If OptRmk0.Checked Then
                                                                NBRLINE = "2"
                                                                FldRmkNbr = Rs4.Fields("NBR").Value
                                                            End If
                                                        End If
                                                    Else
                                                        If OptNbr11.Checked Then
                                                            FLD2 = Rs4.Fields("CBCNBR").Value
                                                            FLD3 = Rs4.Fields("OURNBR").Value
                                                            If CaseType = "RT" Then
                                                                If OptRmk0.Checked Then
                                                                    NBRLINE = "2"
                                                                    FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                End If
                                                            End If
                                                        Else
                                                            If OptNbr12.Checked Then
                                                                FLD2 = Rs4.Fields("CBCNBR").Value
                                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                If CaseType = "RT" Then
                                                                    If OptRmk0.Checked Then
                                                                        NBRLINE = "2"
                                                                        FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                    End If
                                                                End If
                                                            Else
                                                                If OptNbr13.Checked Then
                                                                    FLD2 = Rs4.Fields("CBCNBR").Value
                                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                                    If CaseType = "RT" Then
                                                                        If OptRmk0.Checked Then
                                                                            NBRLINE = "2"
                                                                            FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                        End If
                                                                    End If
                                                                Else
                                                                    If OptNbr14.Checked Then
                                                                        FLD2 = Rs4.Fields("NBR").Value
                                                                        FLD3 = Rs4.Fields("OURNBR").Value
                                                                        If CaseType = "RT" Then
                                                                            If OptRmk0.Checked Then
                                                                                NBRLINE = "2"
                                                                                FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If OptNbr15.Checked Then
                                                                            FLD2 = Rs4.Fields("NBR").Value
                                                                            FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                            If CaseType = "RT" Then
                                                                                If OptRmk0.Checked Then
                                                                                    NBRLINE = "2"
                                                                                    FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If OptNbr16.Checked Then
                                                                                FLD2 = Rs4.Fields("NBR").Value
                                                                                FLD3 = Rs4.Fields("PINBR").Value
                                                                                If CaseType = "RT" Then
                                                                                    If OptRmk0.Checked Then
                                                                                        NBRLINE = "2"
                                                                                        FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                    End If
                                                                                End If
                                                                            Else
                                                                                If OptNbr17.Checked Then
                                                                                    FLD2 = Rs4.Fields("OURNBR").Value
                                                                                    FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                                    If CaseType = "RT" Then
                                                                                        If OptRmk0.Checked Then
                                                                                            NBRLINE = "2"
                                                                                            FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                        End If
                                                                                    End If
                                                                                Else
                                                                                    If OptNbr18.Checked Then
                                                                                        FLD2 = Rs4.Fields("OURNBR").Value
                                                                                        FLD3 = Rs4.Fields("PINBR").Value
                                                                                        If CaseType = "RT" Then
                                                                                            If OptRmk0.Checked Then
                                                                                                NBRLINE = "2"
                                                                                                FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        If OptNbr19.Checked Then
                                                                                            FLD2 = Rs4.Fields("FCTYNBR").Value
                                                                                            FLD3 = Rs4.Fields("PINBR").Value
                                                                                            If CaseType = "RT" Then
                                                                                                If OptRmk0.Checked Then
                                                                                                    NBRLINE = "2"
                                                                                                    FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                                End If
                                                                                            End If
                                                                                        Else
                                                                                            If OptNbr20.Checked Then
                                                                                                FLD2 = Rs4.Fields("CODENBR").Value
                                                                                                FLD3 = Rs4.Fields("CBCNBR").Value
                                                                                                If CaseType = "RT" Then
                                                                                                    If OptRmk0.Checked Then
                                                                                                        NBRLINE = "2"
                                                                                                        FldRmkNbr = Rs4.Fields("CBCNBR").Value
                                                                                                    End If
                                                                                                End If
                                                                                            Else
                                                                                                ' When no number option is checked, CODENBR is used,
                                                                                                ' or SASONBR on the SASOINV form.
                                                                                                NBRLINE = "1"
                                                                                                ' SASONBR is read only in this fallback, so on the
                                                                                                ' SASOINV form a checked number option still decides
                                                                                                ' FLD2.
                                                                                                If PRTFORM = "SASOINV" Then
                                                                                                    FLD2 = Rs4.Fields("SASONBR").Value
                                                                                                Else
                                                                                                    FLD2 = Rs4.Fields("CODENBR").Value
                                                                                                End If
                                                                                                FLD3 = ""
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' FLD4 is the first description line in the chosen language.
            If OptDes0.Checked Then
                FLD4 = Rs4.Fields("DESP1").Value
            Else
                If OptDes1.Checked Then
                    FLD4 = Rs4.Fields("DESE1").Value
                Else
                    If OptDes2.Checked Then
                        FLD4 = Rs4.Fields("DESC1").Value
                    Else
                        FLD4 = Rs4.Fields("DES1").Value
                    End If
                End If

            End If
            ' The quantity is formatted as a whole number without separators. A quantity of zero
            ' formats as an empty string, and that string is what goes into gqty.
            FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
            ' FLD6 carries the unit text that is later written to qtyUnit unchanged.
            FLD6 = Rs4.Fields("UNIT").Value
            FLD7 = MDLR
            FLD8 = ""
            FLD9 = ""
            FLD10 = ""
            ' Every field of the new row is set first, "" for adVarWChar fields and 0 for all
            ' others, and Update stores it. This leaves no field null, whatever is written below.
            ' The assignments that follow edit this same row and are stored by the Update at the
            ' end of the loop.
            Rs21.AddNew()
            ' The loop visits every field by position, from 0 to Count - 1, so any column Rs21
            ' holds gets a value before the first Update, including columns this method never
            ' names.
            For FldNo As Double = 0 To Rs21.Fields.Count - 1
                If Rs21.Fields(FldNo).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs21.Fields(FldNo).Value = ""
                Else
                    Rs21.Fields(FldNo).Value = 0
                End If
            Next
            ' In ADO the new row stays the current record after this Update. The assignments below
            ' therefore land on it and not on some other row.
            Rs21.Update()
            ' cccSeqNo carries ITMREC as text, which ties each Rs21 row to its item number.
            Rs21.Fields("cccSeqNo").Value = Trim(Rs4.Fields("ITMREC").Value)
            Rs21.Fields("cccItemNo").Value = "0"
            ' The tax number is stored without surrounding spaces. It is the same NCMNBR that the
            ' RT case measured in the measuring loop.
            Rs21.Fields("ccccode").Value = Trim(Rs4.Fields("NCMNBR").Value)
            ' The row with ITMREC 1 starts with a preamble: Text820, Text8(21), a blank line,
            ' "(INVOICE NO. :" with OPINO, then the OTL1 header, then the item line. At this point
            ' OPINO still holds the order number of the last row reached in pass one. The item
            ' line is SRCN, FLD2 and the first description line joined by spaces, with each
            ' further description line on a line of its own. TtlLin is held at 5 above, so an item
            ' with six or more description lines shows its first five.
            If Rs4.Fields("ITMREC").Value = 1 Then
                If OptDes0.Checked Then
                    If TtlLin = 1 Then
                        ' With Text820 "ABC", Text8(21) "XYZ", OPINO 124, OTL1 "ORDER [PEDIDO] NO.
                        ' 123", SRCN 1, FLD2 "A100" and DESP1 "BOLT", gname holds "ABC", "XYZ", a
                        ' blank line, "(INVOICE NO. :124)", the header and "1 A100 BOLT", each on
                        ' its own line.
                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value)
                    ElseIf TtlLin = 2 Then
                        ' Each higher TtlLin adds the next DESP line after a line break. The text
                        ' before it is the same in all five branches.
                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value)
                    ElseIf TtlLin = 3 Then
                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value)
                    ElseIf TtlLin = 4 Then
                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value)
                    ElseIf TtlLin = 5 Then
                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value) & vbCrLf & Trim(Rs4.Fields("DESP5").Value)
                    End If
                Else
                    ' OptDes1 builds the same preamble and item layout from the DESE fields.
                    If OptDes1.Checked Then
                        If TtlLin = 1 Then
                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value)
                        ElseIf TtlLin = 2 Then
                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value)
                        ElseIf TtlLin = 3 Then
                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value)
                        ElseIf TtlLin = 4 Then
                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value)
                        ElseIf TtlLin = 5 Then
                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value) & vbCrLf & Trim(Rs4.Fields("DESE5").Value)
                        End If
                    Else
                        ' OptDes2 builds it from the DESC fields.
                        If OptDes2.Checked Then
                            If TtlLin = 1 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value)
                            ElseIf TtlLin = 2 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value)
                            ElseIf TtlLin = 3 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value)
                            ElseIf TtlLin = 4 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value)
                            ElseIf TtlLin = 5 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value) & vbCrLf & Trim(Rs4.Fields("DESC5").Value)
                            End If
                        Else
                            ' With no description option checked, the DES fields are used.
                            If TtlLin = 1 Then
                                ' In the preamble the header is always followed by a line break,
                                ' so a blank OTL1 leaves an empty line just before the item line.
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value)
                            ElseIf TtlLin = 2 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value)
                            ElseIf TtlLin = 3 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value)
                            ElseIf TtlLin = 4 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value)
                            ElseIf TtlLin = 5 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text8(21).Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value) & vbCrLf & Trim(Rs4.Fields("DES5").Value)
                            End If
                        End If
                    End If
                End If
            Else
                ' Other rows start with the OTL1 header and a line break only when OTL1 is not
                ' blank. Otherwise the row starts directly with the item line, for example "5 A100
                ' STEEL BOLT".
                If OptDes0.Checked Then
                    If TtlLin = 1 Then
                        ' Trim(OTL1) adds nothing in this branch, so the row starts with the item
                        ' line. The test and the text both trim, so an OTL1 of spaces alone counts
                        ' as blank.
                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value)
                        Else
                            ' With OTL1 ">>>>> ORDER [PEDIDO] NO. 124 <<<<<", SRCN 5, FLD2 "A100"
                            ' and DESP1 "BOLT", gname is the header, a line break, then "5 A100
                            ' BOLT".
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value)
                        End If
                    ElseIf TtlLin = 2 Then
                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                            ' For two lines, DESP2 follows on its own line. For example, "5 A100
                            ' BOLT" is followed by "M8 X 40".
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value)
                        Else
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value)
                        End If
                    ElseIf TtlLin = 3 Then
                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value)
                        Else
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value)
                        End If
                    ElseIf TtlLin = 4 Then
                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value)
                        Else
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value)
                        End If
                    ElseIf TtlLin = 5 Then
                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value) & vbCrLf & Trim(Rs4.Fields("DESP5").Value)
                        Else
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value) & vbCrLf & Trim(Rs4.Fields("DESP5").Value)
                        End If
                    End If
                Else
                    If OptDes1.Checked Then
                        If TtlLin = 1 Then
                            ' The DESE fields follow the same rule: a blank header means the row
                            ' starts with the item line, otherwise the header comes first on its
                            ' own line.
                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value)
                            Else
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value)
                            End If
                        ElseIf TtlLin = 2 Then
                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value)
                            Else
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value)
                            End If
                        ElseIf TtlLin = 3 Then
                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value)
                            Else
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value)
                            End If
                        ElseIf TtlLin = 4 Then
                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value)
                            Else
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value)
                            End If
                        ElseIf TtlLin = 5 Then
                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value) & vbCrLf & Trim(Rs4.Fields("DESE5").Value)
                            Else
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value) & vbCrLf & Trim(Rs4.Fields("DESE5").Value)
                            End If
                        End If
                    Else
                        If OptDes2.Checked Then
                            If TtlLin = 1 Then
                                ' The DESC branches follow that rule too, with the same five line
                                ' counts.
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value)
                                End If
                            ElseIf TtlLin = 2 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value)
                                End If
                            ElseIf TtlLin = 3 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value)
                                End If
                            ElseIf TtlLin = 4 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value)
                                End If
                            ElseIf TtlLin = 5 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value) & vbCrLf & Trim(Rs4.Fields("DESC5").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value) & vbCrLf & Trim(Rs4.Fields("DESC5").Value)
                                End If
                            End If
                        Else
                            If TtlLin = 1 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    ' The DES branches are the fallback when no description option
                                    ' is checked, with the same header rule and line counts.
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value)
                                End If
                            ElseIf TtlLin = 2 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value)
                                End If
                            ElseIf TtlLin = 3 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value)
                                End If
                            ElseIf TtlLin = 4 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value)
                                End If
                            ElseIf TtlLin = 5 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value) & vbCrLf & Trim(Rs4.Fields("DES5").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & Rs4.Fields("SRCN").Value & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value) & vbCrLf & Trim(Rs4.Fields("DES5").Value)
                                End If
                            End If
                        End If
                    End If
                End If

            End If
            ' From here the fields get fixed values that are the same for every row and do not
            ' come from Rs4. Only gqty and qtyUnit carry item data.
            Rs21.Fields("gnameFlg").Value = "N"
            Rs21.Fields("gbrand").Value = ""
            Rs21.Fields("gmodel").Value = ""
            Rs21.Fields("gspec").Value = ""
            ' gqty gets the FLD5 text, so a quantity of 1200 is stored as "1200", with no
            ' separators.
            Rs21.Fields("gqty").Value = FLD5
            Rs21.Fields("qtyUnit").Value = FLD6
            ' The invoice date and number get the same fixed texts on every row. Neither comes
            ' from OPINO or from any control on the form.
            Rs21.Fields("invoiceDate").Value = "129"
            Rs21.Fields("invoiceNo").Value = "A"
            Rs21.Fields("finalInvoiceDate").Value = ""
            Rs21.Fields("finalInvoiceNo").Value = ""
            Rs21.Fields("ptcriteria").Value = "C"
            Rs21.Fields("ocriteria").Value = "NO"
            Rs21.Fields("orgCriteria").Value = ""
            Rs21.Fields("mxorgCriteria").Value = ""
            Rs21.Fields("mxorgCountry").Value = ""
            Rs21.Fields("mxremark").Value = ""
            Rs21.Fields("producerFlg").Value = "NO2"
            Rs21.Fields("cccManNo").Value = "12345678"
            Rs21.Fields("gtype").Value = "03"
            Rs21.Fields("goodsPrintFlg").Value = "Y"
            Rs21.Fields("printTariffCodeNumberFlg").Value = "Y"
            Rs21.Fields("packageKind").Value = ""
            Rs21.Fields("packageMark").Value = ""
            Rs21.Fields("impCode").Value = ""
            ' invoicePrice and invoiceMoney stay blank, so the prices formatted and the TAMT total
            ' built in the measuring loop do not reach Rs21.
            Rs21.Fields("invoicePrice").Value = ""
            Rs21.Fields("invoiceMoney").Value = ""
            Rs21.Fields("condition").Value = ""
            ' The count fields mix "0" and "": qtyCount and invoicePriceCount get "0", while
            ' qtyUnitCount and invoiceMoneyCount stay blank.
            Rs21.Fields("qtyCount").Value = "0"
            Rs21.Fields("qtyUnitCount").Value = ""
            Rs21.Fields("invoicePriceCount").Value = "0"
            Rs21.Fields("invoiceMoneyCount").Value = ""
            ' Stores the row, saving every field written since the first Update in one step.
            Rs21.Update()
            ' Rs4 moves on only after the Rs21 row is stored, so each turn pairs one Rs4 row with
            ' one Rs21 row.
            Rs4.MoveNext()
        Loop

        ' Rs4 and its connection are closed and RsOp4 is set to "N", so the next use must reopen
        ' them. Rs21 stays open.
        Rs4.Close()
        ' The recordset is closed first, then the connection it used.
        Conn4.Close()
        ' RsOp4 set to "N" records that Rs4 is closed, in the same way RsOp21 is tested at the
        ' start of this method.
        RsOp4 = "N"

        ' Once the other controls are hidden, only the finish button remains. Its position and
        ' size scale with ScrRate vertically and ScrRate2 horizontally; for example, a ScrRate of
        ' 1.2 puts its top at 2100.
        ControlHide()
        CmdEnd.Visible = True
        ' The caption, in Chinese, tells the user that printing is done and asks for a click on
        ' this button.
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        ' Left and Width scale with ScrRate2. With ScrRate2 at 1.5, Left is 2250 and Width is
        ' 3000.
        CmdEnd.Left = ScrRate2 * 1500
        ' Height scales with ScrRate. With ScrRate at 1.2, Height is 600.
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
