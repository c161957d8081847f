' Converts the item rows of the open recordset Rs4 into rows of the Rs21 table, one per item.
' Along the way it measures column widths and sums line amounts into form-level fields. The work
' is steered by the form's kind, decimal, description, reference-number, page and brand option
' buttons, and by the shared values CaseType, PRTFORM and TaxIndex. Rs4, Conn4 and the Graphics
' object g must be ready before the call, and Rs4 is closed at the end. ITMREC and OTL1 are
' written back into Rs4 before it is reread, and Rs21 stays open. The routine ends by calling
' ControlHide and showing CmdEnd with a message built from PKTRN and PINO.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Font
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills Rs21 with one row per Rs4 item in three passes. The first numbers the items and sets
    ''' the first order heading. The second measures column widths, totals the amounts and marks
    ''' order and batch changes. The third rereads Rs4 in output order and writes each item's goods
    ''' text, reference number, quantity, unit and invoice date. Rs4 and Conn4 are closed at the
    ''' end.
    ''' </summary>
    Sub OriP()

        ' All widths in this routine are measured with this font, so changing it changes every
        ' stored column width.
        If XFont IsNot Nothing Then XFont.Dispose()
        ' The old font is disposed before the new one is assigned, so calling this routine many
        ' times leaves only one live XFont. Every MeasureString call below reads XFont, so it must
        ' be set before the first pass starts.
        XFont = New Font("TIMES NEW ROMAN", 11)
        ' Rs21 is opened only when RsOp21 is not "Y". A repeated call therefore adds rows to the
        ' table that is already open instead of opening it again.
        If RsOp21 = "Y" Then
        Else
            ' RsOp21 is tested here but never changed anywhere in this routine. Whether a later
            ' call opens Rs21 again therefore depends only on the value RsOp21 holds when the call
            ' starts.
            OpenRs21()
        End If
        ' This first pass numbers ITMREC 1, 2, 3 and so on in the current index order: FCTYPINO
        ' for OptKind1, PINOSRCN otherwise. Each row is updated before moving on so its number is
        ' stored.
        PIRECNO = 1
        ' When RecordCount is 0, the numbering and the first heading are skipped. An empty Rs4
        ' also has EOF true, so the width loop below runs no iterations and no widths or amounts
        ' change.
        If Rs4.RecordCount > 0 Then
            If OptKind1.Checked = True Then
                ' The index has to be set before MoveFirst. The numbering then follows this index,
                ' and the width pass keeps the same index, so its heading checks compare
                ' neighbours in the same order.
                Rs4.Index = "FCTYPINO"
            Else
                Rs4.Index = "PINOSRCN"
            End If
            ' Starting from the first row in the chosen index order means ITMREC 1 goes to that
            ' row. The output pass later writes the invoice header into whichever row holds ITMREC
            ' 1.
            Rs4.MoveFirst()
            Do While Not Rs4.EOF
                ' ITMREC is overwritten on every row, so numbers from an earlier run are replaced
                ' rather than added to. Deleted or reordered items are renumbered without gaps.
                Rs4.Fields("ITMREC").Value = PIRECNO
                Rs4.Update()
                Rs4.MoveNext()
                ' PIRECNO increases after MoveNext. With three rows, ITMREC becomes 1, 2 and 3,
                ' and PIRECNO ends at 4 until it is reset before the width pass.
                PIRECNO = PIRECNO + 1
            Loop
            ' The first row's heading has no >>>>> <<<<< markers; only later order or batch
            ' changes get the marked form. For example, OPINO "P1" with BATCH 0 gives "ORDER
            ' [PEDIDO] NO. P1".
            Rs4.MoveFirst()
            ' OPINO is the value the width pass compares each following row against. It starts at
            ' the first row's PINO, so the first row is never treated as a change of order and
            ' never gets a marked heading.
            OPINO = Rs4.Fields("PINO").Value
            ' OrElse stops the test once IsDBNull is true, so a null BATCH never reaches the
            ' comparison with 0. Null and 0 are treated the same and both give a heading without
            ' brackets.
            If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                Rs4.Fields("OTL1").Value = "ORDER [PEDIDO] NO. " & OPINO
            Else
                ' The batch value is joined straight after the order number with no space. For
                ' example, PINO "P1" with BATCH 3 gives "ORDER [PEDIDO] NO. P1[3]".
                Rs4.Fields("OTL1").Value = "ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "]"
            End If
            ' Update commits OTL1 to the first row before the cursor moves. A later Requery can
            ' therefore read the heading back.
            Rs4.Update()
            ' MoveFirst returns to the first row, so the width and amount pass that follows covers
            ' every item, the first one included.
            Rs4.MoveFirst()
        End If
        PIRECNO = 1
        ' Each pass of this loop measures and sums the current row. It then moves to the next row
        ' and may write that row's heading. Because headings are written one row ahead, the last
        ' row's heading is decided while the row before it is being handled.
        Do While Not Rs4.EOF
            TtlLin = 1                                  '記欄位行數變數歸1
            ' BTL1 is measured only when it is non-null and not blank after Trim. Otherwise BTLLEN
            ' is 0, and 0 never exceeds a width already recorded, so blank rows cannot shrink or
            ' raise BTL1WIDTH.
            If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then
                ' Every width kept here is the string width measured in XFont times 15. BTL1WIDTH,
                ' FldLen4 and FldLen7 must therefore be held in that same scaled unit. These
                ' maxima only ever grow in this routine and are not reset here, so a larger value
                ' from an earlier run carries over.
                BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, XFont).Width * 15
            Else
                BTLLEN = 0
            End If
            ' Suppose rows measure 900, 1200 and 1000 in the scaled unit and BTL1WIDTH starts
            ' below 900. It then rises to 900, then to 1200, and stays at 1200.
            If BTLLEN > BTL1WIDTH Then
                BTL1WIDTH = BTLLEN
            End If
            ' Only CaseType RT measures the tax number in this pass. In every other case FldLen4
            ' is left as it was until the output pass, where the brand text may widen it.
            If CaseType = "RT" Then                 '多國退貨....
                If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                    ' For case RT the reference column FldLen4 widens to fit "TAX NO: " plus
                    ' NCMNBR. NCMNBR goes through Trim, so it is expected to hold text, not null.
                    Text64.Text = g.MeasureString("TAX NO: " & Rs4.Fields("NCMNBR").Value, XFont).Width * 15
                    ' The width goes into Text64.Text as text and comes back through CDbl before
                    ' the comparison. FldLen4 therefore only ever takes a value that survived that
                    ' round trip, and Text64 shows the last width measured.
                    If CDbl(Text64.Text) > FldLen4 Then
                        FldLen4 = CDbl(Text64.Text)
                    End If
                End If
            End If
            ' The price source depends on the kind option: OptKind1 uses UPCBC, OptKind3 uses QUP,
            ' Optkind4 uses UPUDR, and anything else uses UPINV. The decimals come from OptDci0,
            ' 1, 3 or 4, with two decimals when none of those is checked. MQUP is the formatted,
            ' rounded price rather than the raw field, so the amount below is built from the price
            ' as printed. For example, UPINV 7.126 with two decimals gives the text "7.13" and
            ' MQUP 7.13. Text67.Text holds the measured width as text and is read back with CDbl,
            ' which parses it in the current culture.
            If OptKind1.Checked = True Then         '單價給 公司項 計算欄寬
                ' The decimal options are tested in the order OptDci0, OptDci1, OptDci3, OptDci4,
                ' and two decimals is the fallback. Whichever checked option comes first in that
                ' order decides. With OptDci0, a UPCBC of 12.7 is measured as "13" and MQUP
                ' becomes 13.
                If OptDci0.Checked = True Then          '單價取整數
                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                    ' A null UPCBC gives MQUP 0 instead of going through CDbl. The width text uses
                    ' only "#" placeholders, so a price of 0 formats to an empty string and
                    ' measures as width 0, while MQUP is still 0.
                    MQUP = If(IsDBNull(Rs4.Fields("UPCBC").Value), 0, CDbl(Format(Rs4.Fields("UPCBC").Value, "#########0")))
                Else
                    If OptDci1.Checked = True Then          '單價取到小數第一位
                        ' One decimal is kept. For example, UPCBC 3.14 formats to "3.1", and both
                        ' the measured text and MQUP use that rounded value, so MQUP is 3.1.
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        MQUP = If(IsDBNull(Rs4.Fields("UPCBC").Value), 0, CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0")))
                    Else
                        If OptDci3.Checked = True Then          '單價取到小數第三位
                            ' Three decimals are kept, and the required "0" before the point keeps
                            ' a leading zero. For example, UPCBC 0.12345 gives "0.123" and MQUP
                            ' 0.123.
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                            MQUP = If(IsDBNull(Rs4.Fields("UPCBC").Value), 0, CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000")))
                        Else
                            If OptDci4.Checked = True Then          '單價取到小數第四位
                                ' Four decimals are kept. For example, UPCBC 1.234567 gives
                                ' "1.2346" and MQUP 1.2346, so later amounts use the four-decimal
                                ' price.
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                                MQUP = If(IsDBNull(Rs4.Fields("UPCBC").Value), 0, CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000")))
                            Else                                    '單價取到小數第二位
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                                MQUP = If(IsDBNull(Rs4.Fields("UPCBC").Value), 0, CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00")))
                            End If
                        End If
                    End If
                End If
            Else
                ' The QUP branches mirror the UPCBC branches one for one, using the same decimal
                ' order and format strings. Only the field read and the missing null guard differ.
                If OptKind3.Checked = True Then         '含稅不含稅計算單價計欄寬
                    If OptDci0.Checked = True Then          '單價取整數
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                        ' QUP is formatted and converted with CDbl without a null test, so under
                        ' OptKind3 every row is expected to hold a numeric QUP. With OptDci0, a
                        ' QUP of 8.6 gives MQUP 9.
                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#########0"))
                    Else
                        If OptDci1.Checked = True Then          '單價取到小數第一位
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                            MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                        Else
                            If OptDci3.Checked = True Then          '單價取到小數第三位
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                                MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                            Else
                                If OptDci4.Checked = True Then          '單價取到小數第四位
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                                Else                                    '單價取到小數第二位
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Optkind4 is only reached when neither OptKind1 nor OptKind3 is checked. If
                    ' more than one kind is checked, the first one in that order wins.
                    If Optkind4.Checked = True Then         '差幣給客戶項 計算欄寬
                        If OptDci0.Checked = True Then          '單價取整數
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                            ' UPUDR is read the same way as QUP and also without a null test. For
                            ' example, with OptDci1 a UPUDR of 4.56 formats to "4.6" and MQUP
                            ' becomes 4.6.
                            MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#########0"))
                        Else
                            If OptDci1.Checked = True Then          '單價取到小數第一位
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                                MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then          '單價取到小數第三位
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then          '單價取到小數第四位
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                                    Else                                    '單價取到小數第二位
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' This is the UPINV path, used whenever no earlier kind option is checked.
                        ' It applies the same decimal choice, so the width and MQUP always come
                        ' from one format string.
                        If OptDci0.Checked = True Then          '單價取整數
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                            ' With OptDci0, UPINV 99.4 gives the width text "99" and MQUP 99. A
                            ' zero UPINV measures as an empty string, because "##########" has no
                            ' required digit.
                            MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#########0"))
                        Else
                            If OptDci1.Checked = True Then          '單價取到小數第一位
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                                MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                            Else
                                If OptDci3.Checked = True Then          '單價取到小數第三位
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                                    MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                                Else
                                    If OptDci4.Checked = True Then          '單價取到小數第四位
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                                    Else                                    '單價取到小數第二位
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' FldLen7 ends up as the widest formatted price over all rows.
            If CDbl(Text67.Text) > FldLen7 Then
                FldLen7 = CDbl(Text67.Text)
            End If
            ' The line amount is the rounded price times PSHQTY, rounded again to two decimals
            ' before it is added. TAMT is therefore the sum of rounded line amounts; for example,
            ' MQUP 7.13 with PSHQTY 3 adds 21.39. Under OptKind1 a row with a null UPCBC adds
            ' nothing. TAMT is not cleared in this routine, so it has to start at zero before the
            ' call.
            If OptKind1.Checked = True Then
                If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                    ' The amount text is formatted with two decimals from PSHQTY times the already
                    ' rounded MQUP, and is measured in XFont times 15. For example, MQUP 7.13 and
                    ' PSHQTY 3 measure the text "21.39".
                    Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                End If
            Else
                ' Under OptKind3 the amount is built exactly as in the other branches. Because
                ' MQUP is already rounded to the chosen decimals, the sum here can differ from one
                ' built from the raw QUP.
                If OptKind3.Checked = True Then
                    Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                Else
                    ' This branch covers Optkind4 and UPINV alike. PSHQTY is multiplied without a
                    ' null test, so every row is expected to carry a quantity.
                    Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                    TAMT = TAMT + CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                End If
            End If
            ' Under OptKind1, ITMREC is written again in the same FCTYPINO order as the first
            ' pass; PIRECNO was reset to 1 for this. Other kinds keep the numbers from the first
            ' pass.
            If OptKind1.Checked = True Then
                ' This renumbering runs once per row in the same loop that sums amounts. After the
                ' loop, PIRECNO is one more than the number of rows, just as after the first pass.
                Rs4.Fields("ITMREC").Value = PIRECNO
                Rs4.Update()
                PIRECNO = PIRECNO + 1
            End If
            ' PINO and OldBatch are taken from the row just handled, before MoveNext. The batch
            ' check below therefore compares that row with the next one.
            PINO = Rs4.Fields("PINO").Value
            OldBatch = Rs4.Fields("BATCH").Value
            ' After MoveNext the cursor may sit at EOF. The heading block below is skipped in that
            ' case, so nothing is written past the last row.
            Rs4.MoveNext()
            ' Headings go into the row after the one just handled, which is the first row of a new
            ' order or batch. A new PINO gets ">>>>> ORDER [PEDIDO] NO. x <<<<<", with "[batch]"
            ' added only when the batch is non-zero. The same PINO with a different batch always
            ' shows the batch in brackets. For example, PINO "P1" with batch 2 gives ">>>>> ORDER
            ' [PEDIDO] NO. P1[2] <<<<<". Rows with no change are not written, so their OTL1 keeps
            ' whatever it already held.
            If Not Rs4.EOF Then
                ' OPINO is moved to the new row's PINO in both branches. Each row is therefore
                ' compared only with the row just before it, not with the first row of the
                ' invoice. For example, PINO values P1, P2, P1 give a marked heading on each
                ' change, including the return to P1.
                If Rs4.Fields("PINO").Value <> OPINO Then
                    OPINO = Rs4.Fields("PINO").Value
                    PINO = Rs4.Fields("PINO").Value
                    ' For a new order, a null batch and batch 0 both give the heading without
                    ' brackets. For example, PINO "P2" with batch 0 gives ">>>>> ORDER [PEDIDO]
                    ' NO. P2 <<<<<".
                    If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                    Else
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                    End If
                    ' The heading is committed at once with Update, before the next pass of the
                    ' loop reads the same row again for its width and amount.
                    Rs4.Update()
                Else
                    OPINO = Rs4.Fields("PINO").Value
                    PINO = Rs4.Fields("PINO").Value
                    ' IIf turns a null batch into 0 on both sides, so null followed by 0 counts as
                    ' no change and writes nothing, while 1 followed by 2 writes a heading. IIf
                    ' evaluates all its arguments before choosing, and that is harmless here
                    ' because reading the field has no side effect.
                    If IIf(IsDBNull(OldBatch), 0, OldBatch) <> IIf(IsDBNull(Rs4.Fields("BATCH").Value), 0, Rs4.Fields("BATCH").Value) Then
                        ' This line builds the heading from the raw new BATCH. For example, order
                        ' P1 moving from batch 2 to batch 0 gives ">>>>> ORDER [PEDIDO] NO. P1[0]
                        ' <<<<<", because this branch always writes the brackets.
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                        Rs4.Update()
                    End If
                End If
            End If
        Loop
        Dim J As Double = 1
        ' Requery reloads Rs4 so the ITMREC and OTL1 values written above are read back. The order
        ' is then chosen: BRCN for ST or STB with TaxIndex "Y", and ITMREC in every other case.
        ' MoveFirst comes after the Index is set so the walk starts at the first row of the new
        ' order.
        If CaseType = "ST" Or CaseType = "STB" Then     '單一貿易
            If TaxIndex = "Y" Then
                ' Every branch runs Requery before setting the Index, so the chosen order applies
                ' to the reloaded rows. The two TaxIndex branches differ only in the index name.
                Rs4.Requery()
                Rs4.Index = "BRCN"
            Else
                Rs4.Requery()
                Rs4.Index = "ITMREC"
            End If
        Else                                            '多國貿易
            Rs4.Requery()
            Rs4.Index = "ITMREC"
        End If
        ' BOF and EOF both true means Rs4 has no rows; MoveFirst is skipped and no Rs21 row is
        ' added.
        If Rs4.BOF And Rs4.EOF Then
        Else
            Rs4.MoveFirst()
        End If
        Rect = 1
        Pag = 1
        J = 1
        ' Each pass of this loop builds exactly one Rs21 row from the current Rs4 row and ends
        ' with MoveNext. Every row is visited once, in the index order chosen above.
        Do While Not Rs4.EOF
            ' TtlLin counts the description lines printed for this item. It restarts at 1 for
            ' every item, because the first description line is always printed even when it is
            ' blank.
            TtlLin = 1                                  '記欄位行數變數歸1
            ' The heading is cut to its first 70 characters. BTL1 and BTL2 are cut to 90, and only
            ' for single-trade cases.
            If Not IsDBNull(Rs4.Fields("OTL1").Value) AndAlso Rs4.Fields("OTL1").Value <> "" Then
                OMK3 = Mid(Rs4.Fields("OTL1").Value, 1, 70)
            Else
                OMK3 = ""
            End If
            ' Only ST and STB fill OMK and OMK2 from BTL1 and BTL2. Every other CaseType sets both
            ' to empty for each row, so a value from an earlier row never carries over.
            If CaseType = "ST" Or CaseType = "STB" Then     '單一貿易
                If Not IsDBNull(Rs4.Fields("BTL1").Value) And Rs4.Fields("BTL1").Value <> "" Then
                    ' Mid with start 1 and length 90 returns the whole text when it is shorter. A
                    ' 40-character BTL1 is kept as it is, and a 120-character one loses its last
                    ' 30 characters.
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
            ' Lti runs from 1 to 10 and builds a field name from the chosen description prefix.
            ' The prefix is DESP, DESE, DESC, or plain DES when none of the three options is
            ' checked.
            Lti = 1
            Do While Lti <= 10
                If OptDes0.Checked = True Then
                    ' Format with "##" gives "1" through "10" with no leading zero. The names
                    ' built are therefore DESP1 to DESP10, and the other prefixes follow the same
                    ' pattern.
                    DESVAR1 = "DESP" & Format(Lti, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(Lti, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(Lti, "##")
                        Else
                            DESVAR1 = "DES" & Format(Lti, "##")
                        End If
                    End If
                End If
                ' The first line is never tested. TtlLin becomes the highest Lti from 2 to 10
                ' whose field is non-null and non-blank, not the number of filled fields. For
                ' example, if DES2 is blank and DES4 is filled, TtlLin is 4 and DES2 prints as an
                ' empty line.
                If Lti > 1 Then
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                        TtlLin = Lti
                    End If
                End If
                Lti = Lti + 1
            Loop
            ' If DES7 is the last filled field, TtlLin is 7 before this line and becomes 5. The
            ' gname text then stops after the fifth description line.
            If TtlLin > 5 Then TtlLin = 5
            ' For SAYO, or SOIKON printing PIFBND, the brand column FldLen4 widens to fit FBND
            ' plus "BRAND: ". Other forms except NCMPI measure BRAND, MODELA, MODELB and YEA
            ' together. Only the FldLen4 update takes effect, because BndLin is set to 0 straight
            ' after this block and no brand line is ever added to TtlLin.
            If CaseType = "SAYO" Or (CaseType = "SOIKON" And PRTFORM = "PIFBND") Then
                If OptBnd1.Checked = True Then
                    If Not IsDBNull(Rs4.Fields("FBND").Value) Then
                        ' "BRAND: " is appended after the trimmed FBND text, and the whole string
                        ' is measured in XFont times 15. A null FBND counts as width 0, which can
                        ' never raise FldLen4.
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
                If PRTFORM = "NCMPI" Then
                    BndLin = 0
                Else
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                            ' Text64 measures BRAND, MODELA, MODELB and YEA as one string. The two
                            ' measurements that follow split it into halves, so each half's width
                            ' can be seen on its own.
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                            ' Text610 holds the width of BRAND followed by MODELA, and Text611 the
                            ' width of MODELB followed by YEA, each trimmed and scaled by 15 like
                            ' every other width.
                            Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        If Text64.Text > 0 Then
                            If CDbl(Text64.Text) < FldLen4 Then
                                BndLin = 1                  '假單位，品牌欄可以放的下印第二行
                            Else
                                BndLin = 2                  '假單位，品牌欄可以放不下，印第二行
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
            End If
            BndLin = 0
            TtlLin = TtlLin + BndLin
            If CaseType = "RT" Then                     '多國退貨補參考號碼這欄............
                If PRTFORM = "NCMPI" Then
                    If OptBnd1.Checked = True Then
                        If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                            NcmLin = 1
                        Else
                            NcmLin = 0
                        End If
                    Else
                        NcmLin = 0
                    End If
                Else
                    If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                        NcmLin = 1
                    Else
                        NcmLin = 0
                    End If
                End If
            Else
                NcmLin = 0
            End If
            NcmLin = 0                              '退貨的參考號碼不要印
            TtlLin = TtlLin + NcmLin
            ' OptPage1 marks rows for printing when Pag is at or past the page in Text5(7).
            ' OptPage2 marks them only when Pag equals it. Otherwise every row is marked. HAVEPRT
            ' is only ever set to "Y" here and never cleared, so one qualifying row is enough. Pag
            ' is compared with the text through late-bound conversion.
            If OptPage1.Checked = True Then
                If Pag >= Text5(7).Text Then
                    TOPRINT = "Y"
                    HAVEPRT = "Y"
                Else
                    TOPRINT = "N"
                End If
            Else
                If OptPage2.Checked = True Then
                    If Pag = Text5(7).Text Then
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
            ' "####" has no required digit, so SRCN 7 gives "7" and an SRCN of 0 gives an empty
            ' string. The gname text uses CStr(SRCN) instead, so a 0 still appears there as "0".
            FLD1 = Format(Rs4.Fields("SRCN").Value, "####")
            FldRmkNbr = ""
            ' FLD2 is the reference number placed in gname after SRCN, and FLD3 is a second
            ' number. OptNbr21 leaves both blank. For OptNbr6 to OptNbr20, NBRLINE and FldRmkNbr
            ' are set only for case RT with OptRmk0 checked. Otherwise NBRLINE keeps the value it
            ' had from an earlier row, while FldRmkNbr was cleared just above for every row.
            If OptNbr21.Checked = True Then                     '不印任何Reference No.
                ' With OptNbr21 both numbers are blank. The item line in gname then reads SRCN,
                ' two spaces and the description.
                NBRLINE = "1"
                FLD2 = ""
                FLD3 = ""
            Else
                ' Options 1 to 5 each put one number into FLD2 and clear FLD3: CBCNBR, NBR,
                ' OURNBR, FCTYNBR and PINBR in that order. The first checked option in this chain
                ' decides.
                If OptNbr1.Checked = True Then                      '顯示CBC       NBR
                    NBRLINE = "1"
                    FLD2 = Rs4.Fields("CBCNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr2.Checked = True Then                      '顯示NBR
                        NBRLINE = "1"
                        FLD2 = Rs4.Fields("NBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr3.Checked = True Then                      '顯示OURNBR
                            NBRLINE = "1"
                            FLD2 = Rs4.Fields("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr4.Checked = True Then      '顯示FCTYNBR
                                NBRLINE = "1"
                                FLD2 = Rs4.Fields("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr5.Checked = True Then          '顯示PINBR
                                    NBRLINE = "1"
                                    FLD2 = Rs4.Fields("PINBR").Value
                                    FLD3 = ""
                                Else            'option6~option9....有顯示廠商自編(codenbr欄位)
                                    ' Options 6 to 20 fill FLD2 and FLD3 with a pair of numbers.
                                    ' Only FLD2 goes into gname, after SRCN. Under case RT with
                                    ' OptRmk0, FldRmkNbr copies the same number as FLD3 in every
                                    ' one of these options.
                                    If OptNbr6.Checked = True Then      'NBR    廠商自編
                                        FLD2 = Rs4.Fields("CODENBR").Value
                                        FLD3 = Rs4.Fields("NBR").Value
                                        If CaseType = "RT" Then
                                            If OptRmk0.Checked = True Then
                                                NBRLINE = "2"
                                                FldRmkNbr = Rs4.Fields("NBR").Value
                                            End If
                                        End If
                                    Else
                                        If OptNbr7.Checked = True Then          'OURNBR       廠商自編
                                            FLD2 = Rs4.Fields("CODENBR").Value
                                            FLD3 = Rs4.Fields("OURNBR").Value
                                            If CaseType = "RT" Then
                                                If OptRmk0.Checked = True Then
                                                    NBRLINE = "2"
                                                    FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                End If
                                            End If
                                        Else
                                            If OptNbr8.Checked = True Then          'FCTYNBR       廠商自編
                                                FLD2 = Rs4.Fields("CODENBR").Value
                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                                If CaseType = "RT" Then
                                                    If OptRmk0.Checked = True Then
                                                        NBRLINE = "2"
                                                        FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                    End If
                                                End If
                                            Else
                                                If OptNbr9.Checked = True Then          'PINBR   廠商自編
                                                    FLD2 = Rs4.Fields("CODENBR").Value
                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                    If CaseType = "RT" Then
                                                        If OptRmk0.Checked = True Then
                                                            NBRLINE = "2"
                                                            FldRmkNbr = Rs4.Fields("PINBR").Value
                                                        End If
                                                    End If
                                                Else
                                                    ' Options 10 to 13 pair CBCNBR in FLD2 with NBR,
                                                    ' OURNBR, FCTYNBR or PINBR in FLD3. This is the same
                                                    ' pattern as options 6 to 9 with CODENBR.
                                                    If OptNbr10.Checked = True Then         'jalrinex，nbr
                                                        FLD2 = Rs4.Fields("CBCNBR").Value
                                                        FLD3 = Rs4.Fields("NBR").Value
                                                        If CaseType = "RT" Then
                                                            If OptRmk0.Checked = True Then
                                                                NBRLINE = "2"
                                                                FldRmkNbr = Rs4.Fields("NBR").Value
                                                            End If
                                                        End If
                                                    Else
                                                        If OptNbr11.Checked = True Then     'jalrinex，ournbr
                                                            FLD2 = Rs4.Fields("CBCNBR").Value
                                                            FLD3 = Rs4.Fields("OURNBR").Value
                                                            If CaseType = "RT" Then
                                                                If OptRmk0.Checked = True Then
                                                                    NBRLINE = "2"
                                                                    FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                End If
                                                            End If
                                                        Else
                                                            If OptNbr12.Checked = True Then 'jalrinex，fctynbr
                                                                FLD2 = Rs4.Fields("CBCNBR").Value
                                                                FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                If CaseType = "RT" Then
                                                                    If OptRmk0.Checked = True Then
                                                                        NBRLINE = "2"
                                                                        FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                    End If
                                                                End If
                                                            Else
                                                                If OptNbr13.Checked = True Then         'jalrinex，pinbr
                                                                    FLD2 = Rs4.Fields("CBCNBR").Value
                                                                    FLD3 = Rs4.Fields("PINBR").Value
                                                                    If CaseType = "RT" Then
                                                                        If OptRmk0.Checked = True Then
                                                                            NBRLINE = "2"
                                                                            FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                        End If
                                                                    End If
                                                                Else
                                                                    ' Options 14 to 16 put NBR in FLD2 and, in turn,
                                                                    ' OURNBR, FCTYNBR or PINBR in FLD3.
                                                                    If OptNbr14.Checked = True Then         'nbr，ournbr
                                                                        FLD2 = Rs4.Fields("NBR").Value
                                                                        FLD3 = Rs4.Fields("OURNBR").Value
                                                                        If CaseType = "RT" Then
                                                                            If OptRmk0.Checked = True Then
                                                                                NBRLINE = "2"
                                                                                FldRmkNbr = Rs4.Fields("OURNBR").Value
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        If OptNbr15.Checked = True Then             'nbr，fctynbr
                                                                            FLD2 = Rs4.Fields("NBR").Value
                                                                            FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                            If CaseType = "RT" Then
                                                                                If OptRmk0.Checked = True Then
                                                                                    NBRLINE = "2"
                                                                                    FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If OptNbr16.Checked = True Then         'nbr，pinbr
                                                                                FLD2 = Rs4.Fields("NBR").Value
                                                                                FLD3 = Rs4.Fields("PINBR").Value
                                                                                If CaseType = "RT" Then
                                                                                    If OptRmk0.Checked = True Then
                                                                                        NBRLINE = "2"
                                                                                        FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                    End If
                                                                                End If
                                                                            Else
                                                                                ' Options 17 and 18 put OURNBR in FLD2 with FCTYNBR
                                                                                ' or PINBR in FLD3. Option 19 below pairs FCTYNBR
                                                                                ' with PINBR.
                                                                                If OptNbr17.Checked = True Then         'OURNBR，FCTYNBR
                                                                                    FLD2 = Rs4.Fields("OURNBR").Value
                                                                                    FLD3 = Rs4.Fields("FCTYNBR").Value
                                                                                    If CaseType = "RT" Then
                                                                                        If OptRmk0.Checked = True Then
                                                                                            NBRLINE = "2"
                                                                                            FldRmkNbr = Rs4.Fields("FCTYNBR").Value
                                                                                        End If
                                                                                    End If
                                                                                Else
                                                                                    If OptNbr18.Checked = True Then         'OURNBR，PINBR
                                                                                        FLD2 = Rs4.Fields("OURNBR").Value
                                                                                        FLD3 = Rs4.Fields("PINBR").Value
                                                                                        If CaseType = "RT" Then
                                                                                            If OptRmk0.Checked = True Then
                                                                                                NBRLINE = "2"
                                                                                                FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                            End If
                                                                                        End If
                                                                                    Else
                                                                                        If OptNbr19.Checked = True Then         'FCTYNBR，PINBR
                                                                                            FLD2 = Rs4.Fields("FCTYNBR").Value
                                                                                            FLD3 = Rs4.Fields("PINBR").Value
                                                                                            If CaseType = "RT" Then
                                                                                                If OptRmk0.Checked = True Then
                                                                                                    NBRLINE = "2"
                                                                                                    FldRmkNbr = Rs4.Fields("PINBR").Value
                                                                                                End If
                                                                                            End If
                                                                                        Else
                                                                                            ' Option 20 is the only pair that puts CODENBR first
                                                                                            ' and CBCNBR second. If it is not checked either,
                                                                                            ' control falls to the default branch, which picks
                                                                                            ' its number by PRTFORM.
                                                                                            If OptNbr20.Checked = True Then         'CODENBR，CBCNBR
                                                                                                FLD2 = Rs4.Fields("CODENBR").Value
                                                                                                FLD3 = Rs4.Fields("CBCNBR").Value
                                                                                                If CaseType = "RT" Then
                                                                                                    If OptRmk0.Checked = True Then
                                                                                                        NBRLINE = "2"
                                                                                                        FldRmkNbr = Rs4.Fields("CBCNBR").Value
                                                                                                    End If
                                                                                                End If
                                                                                            Else
                                                                                                ' When no number option is checked, SASONBR is used
                                                                                                ' for PRTFORM SASOINV and CODENBR for every other
                                                                                                ' form.
                                                                                                NBRLINE = "1"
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
            ' FLD4 takes the first description line, using the same prefix rule as the Lti loop,
            ' so both always read from the same language set.
            If OptDes0.Checked = True Then                          '使用英文加德文加中文
                FLD4 = Rs4.Fields("DESP1").Value
            Else
                If OptDes1.Checked = True Then                      '使用英文
                    FLD4 = Rs4.Fields("DESE1").Value
                Else
                    If OptDes2.Checked = True Then                      '使用中文
                        FLD4 = Rs4.Fields("DESC1").Value
                    Else
                        FLD4 = Rs4.Fields("DES1").Value
                    End If
                End If
            End If
            ' "#######" rounds the quantity to a whole number and has no required digit, so 12.6
            ' gives "13" and 0 gives an empty string. This text is what goes into qtyCount.
            FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
            ' FLD6 carries UNIT into qtyUnit. The unit is copied as it is, with no Trim.
            FLD6 = (Rs4.Fields("UNIT").Value)
            FLD7 = MDLR
            FLD8 = ""
            FLD9 = ""
            FLD10 = ""
            ' Each Rs4 item adds exactly one Rs21 row. Every column is first given a value:
            ' adVarWChar columns get "" and all other types get 0, other text types included. The
            ' named fields below then overwrite their own columns.
            Rs21.AddNew()
            For I As Double = 0 To Rs21.Fields.Count - 1
                If Rs21.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs21.Fields(I).Value = ""
                Else
                    Rs21.Fields(I).Value = 0
                End If
            Next
            ' cccSeqNo follows ITMREC, so the output sequence matches the numbering set in the
            ' earlier passes.
            Rs21.Fields("cccSeqNo").Value = Trim(Rs4.Fields("ITMREC").Value)
            ' cccItemNo is "0" on every row, while cccSeqNo carries the item's own number.
            Rs21.Fields("cccItemNo").Value = "0"
            ' ccccode is filled from the trimmed NCMNBR for every CaseType, not only for RT.
            Rs21.Fields("ccccode").Value = Trim(Rs4.Fields("NCMNBR").Value)
            ' The invoice header is written only into the row whose ITMREC is 1. The header is
            ' Text820, Text821, a blank line, then the INVOICE NO. line. Under the ITMREC index
            ' that is the first row written. Under the BRCN index it can be any row in the output.
            If Rs4.Fields("ITMREC").Value = 1 Then
                ' The header rows use the same description branches as the other rows. The header
                ' always puts a line break after OTL1, whether or not OTL1 is blank, and then the
                ' "SRCN FLD2 description" line.
                If OptDes0.Checked = True Then
                    ' Only TtlLin values 1 to 5 have a branch. TtlLin is held at 5 above, so an
                    ' item with six or more description lines shows its first five.
                    If TtlLin = 1 Then
                        ' OPINO still holds what the first pass left in it, the PINO of the last
                        ' item read there. When the items span several orders, the INVOICE NO. in
                        ' this header is therefore the last order's number, not the first. The
                        ' OTL1 that follows is the first row's heading, which has no >>>>> <<<<<
                        ' markers.
                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                     & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value)
                    Else
                        ' Consider Text820 "A", Text821 "B", OPINO "P9", SRCN 1, FLD2 "X" and
                        ' TtlLin 2. The gname text then has seven lines: A, B, a blank line,
                        ' "(INVOICE NO. :P9)", the heading, "1 X " followed by DESP1, and DESP2.
                        If TtlLin = 2 Then
                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                         & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value)
                        Else
                            If TtlLin = 3 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                             & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                             & Trim(Rs4.Fields("DESP3").Value)
                            Else
                                If TtlLin = 4 Then
                                    Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                                 & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                 & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value)
                                Else
                                    If TtlLin = 5 Then
                                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                                     & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                     & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value) & vbCrLf & Trim(Rs4.Fields("DESP5").Value)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' This block is the same header layout built from the DESE fields when OptDes1
                    ' is checked.
                    If OptDes1.Checked = True Then
                        If TtlLin = 1 Then
                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                              & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value)
                        Else
                            If TtlLin = 2 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                              & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value)
                            Else
                                If TtlLin = 3 Then
                                    Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                              & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                              & Trim(Rs4.Fields("DESE3").Value)
                                Else
                                    If TtlLin = 4 Then
                                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                              & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                              & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value)
                                    Else
                                        If TtlLin = 5 Then
                                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                                  & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value) & vbCrLf & Trim(Rs4.Fields("DESE5").Value)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' This block is the same header layout built from the DESC fields when
                        ' OptDes2 is checked.
                        If OptDes2.Checked = True Then
                            If TtlLin = 1 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value)
                            Else
                                If TtlLin = 2 Then
                                    Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value)
                                Else
                                    If TtlLin = 3 Then
                                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf _
                                                  & Trim(Rs4.Fields("DESC3").Value)
                                    Else
                                        If TtlLin = 4 Then
                                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf _
                                                  & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value)
                                        Else
                                            If TtlLin = 5 Then
                                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf _
                                                  & Trim(Rs4.Fields("DESC3").Value) & vbCrLf & Trim(Rs4.Fields("DESC4").Value) & vbCrLf & Trim(Rs4.Fields("DESC5").Value)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' When none of the three description options is checked, the header
                            ' uses the plain DES fields, matching the DES prefix in the Lti loop.
                            If TtlLin = 1 Then
                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value)
                            Else
                                If TtlLin = 2 Then
                                    Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value)
                                Else
                                    If TtlLin = 3 Then
                                        Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf _
                                                  & Trim(Rs4.Fields("DES3").Value)
                                    Else
                                        If TtlLin = 4 Then
                                            Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf _
                                                  & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value)
                                        Else
                                            If TtlLin = 5 Then
                                                Rs21.Fields("gname").Value = Trim(Text820.Text) & vbCrLf & Trim(Text821.Text) & vbCrLf & vbCrLf & "(INVOICE NO. :" & OPINO & ")" & vbCrLf & Trim(Rs4.Fields("OTL1").Value) & vbCrLf _
                                                  & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf _
                                                  & Trim(Rs4.Fields("DES3").Value) & vbCrLf & Trim(Rs4.Fields("DES4").Value) & vbCrLf & Trim(Rs4.Fields("DES5").Value)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Every other row starts with its OTL1 order heading and a line break only when
                ' OTL1 is not blank, followed by "SRCN FLD2 description". For example, SRCN 12, an
                ' empty FLD2 and DES1 "BOLT" give "12  BOLT", with two spaces because FLD2 is
                ' empty.
                If OptDes0.Checked = True Then
                    If TtlLin = 1 Then
                        ' The test uses Trim(OTL1), and the written text uses Trim again. An OTL1
                        ' made only of spaces therefore takes the form without a line break and
                        ' adds nothing to gname.
                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value)
                        Else
                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value)
                        End If
                    Else
                        ' TtlLin 2 adds the second description field on its own line after the
                        ' item line. The text has two lines, or three when a heading comes first.
                        If TtlLin = 2 Then
                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value)
                            Else
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value)
                            End If
                        Else
                            ' TtlLin 3 adds the second and third description fields on their own
                            ' lines. For example, SRCN 5, FLD2 "K", DESP1 "NUT", DESP2 "M8" and
                            ' DESP3 "ZINC" with no heading give "5 K NUT", "M8" and "ZINC".
                            If TtlLin = 3 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                 & Trim(Rs4.Fields("DESP3").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                 & Trim(Rs4.Fields("DESP3").Value)
                                End If
                            Else
                                If TtlLin = 4 Then
                                    If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                     & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value)
                                    Else
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                     & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value)
                                    End If
                                Else
                                    If TtlLin = 5 Then
                                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                       & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value) & vbCrLf & Trim(Rs4.Fields("DESP5").Value)
                                        Else
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESP1").Value) & vbCrLf & Trim(Rs4.Fields("DESP2").Value) & vbCrLf _
                                                                       & Trim(Rs4.Fields("DESP3").Value) & vbCrLf & Trim(Rs4.Fields("DESP4").Value) & vbCrLf & Trim(Rs4.Fields("DESP5").Value)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' This block repeats the non-header layouts with the DESE fields when OptDes1
                    ' is checked. The choice between writing OTL1 with or without a line break
                    ' works the same way.
                    If OptDes1.Checked = True Then
                        If TtlLin = 1 Then
                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value)
                            Else
                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value)
                            End If
                        Else
                            If TtlLin = 2 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value)
                                End If
                            Else
                                If TtlLin = 3 Then
                                    If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                                                     & Trim(Rs4.Fields("DESE3").Value)
                                    Else
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                                                     & Trim(Rs4.Fields("DESE3").Value)
                                    End If
                                Else
                                    If TtlLin = 4 Then
                                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                                                         & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value)
                                        Else
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                                                         & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value)
                                        End If
                                    Else
                                        If TtlLin = 5 Then
                                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                                                           & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value) & vbCrLf & Trim(Rs4.Fields("DESE5").Value)
                                            Else
                                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESE1").Value) & vbCrLf & Trim(Rs4.Fields("DESE2").Value) & vbCrLf _
                                                                           & Trim(Rs4.Fields("DESE3").Value) & vbCrLf & Trim(Rs4.Fields("DESE4").Value) & vbCrLf & Trim(Rs4.Fields("DESE5").Value)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' This block repeats the non-header layouts with the DESC fields when
                        ' OptDes2 is checked.
                        If OptDes2.Checked = True Then
                            If TtlLin = 1 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value)
                                End If
                            Else
                                If TtlLin = 2 Then
                                    If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value)
                                    Else
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value)
                                    End If
                                Else
                                    If TtlLin = 3 Then
                                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value)
                                        Else
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value)
                                        End If
                                    Else
                                        If TtlLin = 4 Then
                                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf _
                                                    & Trim(Rs4.Fields("DESC4").Value)
                                            Else
                                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf _
                                                    & Trim(Rs4.Fields("DESC4").Value)
                                            End If
                                        Else
                                            If TtlLin = 5 Then
                                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf _
                                                        & Trim(Rs4.Fields("DESC4").Value) & vbCrLf & Trim(Rs4.Fields("DESC5").Value)
                                                Else
                                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DESC1").Value) & vbCrLf & Trim(Rs4.Fields("DESC2").Value) & vbCrLf & Trim(Rs4.Fields("DESC3").Value) & vbCrLf _
                                                        & Trim(Rs4.Fields("DESC4").Value) & vbCrLf & Trim(Rs4.Fields("DESC5").Value)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' This is the fallback to the plain DES fields when no description
                            ' option is checked. It has the same five line counts and the same
                            ' handling of OTL1.
                            If TtlLin = 1 Then
                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value)
                                Else
                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value)
                                End If
                            Else
                                If TtlLin = 2 Then
                                    If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value)
                                    Else
                                        Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value)
                                    End If
                                Else
                                    If TtlLin = 3 Then
                                        If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value)
                                        Else
                                            Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value)
                                        End If
                                    Else
                                        If TtlLin = 4 Then
                                            If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf _
                                                    & Trim(Rs4.Fields("DES4").Value)
                                            Else
                                                Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf _
                                                    & Trim(Rs4.Fields("DES4").Value)
                                            End If
                                        Else
                                            If TtlLin = 5 Then
                                                If Trim(Rs4.Fields("OTL1").Value) = "" Then
                                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf _
                                                        & Trim(Rs4.Fields("DES4").Value) & vbCrLf & Trim(Rs4.Fields("DES5").Value)
                                                Else
                                                    Rs21.Fields("gname").Value = Trim(Rs4.Fields("OTL1").Value) & vbCrLf & CStr(Rs4.Fields("SRCN").Value) & " " & FLD2 & " " & Trim(Rs4.Fields("DES1").Value) & vbCrLf & Trim(Rs4.Fields("DES2").Value) & vbCrLf & Trim(Rs4.Fields("DES3").Value) & vbCrLf _
                                                        & Trim(Rs4.Fields("DES4").Value) & vbCrLf & Trim(Rs4.Fields("DES5").Value)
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
            ' The brand, model and spec columns stay blank, so none of the brand text measured
            ' above reaches Rs21 in this routine.
            Rs21.Fields("gbrand").Value = ""
            Rs21.Fields("gmodel").Value = ""
            Rs21.Fields("gspec").Value = ""
            ' invoiceNo is the fixed text "A" on every row. The order number only appears inside
            ' the gname text of the ITMREC 1 row.
            Rs21.Fields("invoiceNo").Value = "A"
            ' Text822 is read as 11 characters. Characters 1-3 are an upper-case English month
            ' abbreviation, 5-6 the day and 8-11 the year. The result is year/month/day with the
            ' month as two digits; for example, FEB becomes /02/. Trim drops a space in the day
            ' position, so a day padded with a space stays one digit. The month match is
            ' case-sensitive. Empty text writes "", any other length writes "999", and 11
            ' characters with an unknown month write "888". The value comes from the form, so
            ' every row gets the same date.
            If Text822.Text = "" Then
                Rs21.Fields("invoiceDate").Value = ""
            Else
                ' Only the length is checked. Positions 4 and 7 are never read, so any character
                ' can separate the month, day and year.
                If Len(Text822.Text) = 11 Then
                    ' Each month has its own If, and at most one of them can match the first three
                    ' characters. The later check against all twelve names only writes "888" when
                    ' none of them matched.
                    If Mid(Text822.Text, 1, 3) = "JAN" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/01/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "FEB" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/02/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "MAR" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/03/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "APR" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/04/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "MAY" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/05/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "JUN" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/06/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "JUL" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/07/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "AUG" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/08/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "SEP" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/09/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "OCT" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/10/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "NOV" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/11/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) = "DEC" Then
                        Rs21.Fields("invoiceDate").Value = Trim(Mid(Text822.Text, 8, 4)) & "/12/" & Trim(Mid(Text822.Text, 5, 2))
                    Else
                    End If
                    If Mid(Text822.Text, 1, 3) <> "JAN" And Mid(Text822.Text, 1, 3) <> "FEB" And Mid(Text822.Text, 1, 3) <> "MAR" And Mid(Text822.Text, 1, 3) <> "APR" And Mid(Text822.Text, 1, 3) <> "MAY" And Mid(Text822.Text, 1, 3) <> "JUN" And Mid(Text822.Text, 1, 3) <> "JUL" And Mid(Text822.Text, 1, 3) <> "AUG" And Mid(Text822.Text, 1, 3) <> "SEP" And Mid(Text822.Text, 1, 3) <> "OCT" And Mid(Text822.Text, 1, 3) <> "NOV" And Mid(Text822.Text, 1, 3) <> "DEC" Then
                        Rs21.Fields("invoiceDate").Value = "888"
                    Else
                    End If
                Else
                    Rs21.Fields("invoiceDate").Value = Trim("999")
                End If
            End If
            ' These codes are written the same for every row and do not depend on the item.
            Rs21.Fields("ptcriteria").Value = "C"
            Rs21.Fields("ocriteria").Value = "NO"
            Rs21.Fields("producerFlg").Value = "NO2"
            Rs21.Fields("cccManNo").Value = "34556891"
            Rs21.Fields("gtype").Value = "03"
            Rs21.Fields("goodsPrintFlg").Value = "Y"
            Rs21.Fields("printTariffCodeNumberFlg").Value = "Y"
            Rs21.Fields("packageKind").Value = ""
            Rs21.Fields("packageMark").Value = ""
            Rs21.Fields("impCode").Value = ""
            Rs21.Fields("qtyCount").Value = FLD5
            Rs21.Fields("qtyUnitCount").Value = Rs4.Fields("CUNIT")
            ' qtyUnit takes UNIT through FLD6, while qtyUnitCount takes CUNIT, so the two unit
            ' columns can differ.
            Rs21.Fields("qtyUnit").Value = FLD6
            ' The price, amount, origin and export-declaration columns are written as blank. MQUP
            ' and TAMT, worked out in the width pass, are therefore not stored in Rs21 by this
            ' routine.
            Rs21.Fields("invoicePriceCount").Value = ""
            Rs21.Fields("invoiceMoneyCount").Value = ""
            Rs21.Fields("originCriteria").Value = ""
            Rs21.Fields("exportDecNo").Value = ""
            Rs21.Fields("exportDecNoItemNo").Value = ""
            ' Each new row is committed before Rs4 moves on, so a failure later in the loop leaves
            ' the rows already written in Rs21.
            Rs21.Update()
            Rs4.MoveNext()
        Loop
        If TOPRINT = "Y" Then
        End If
        If PRTFORM <> "PRCPRT" Then
        End If
        ' Rs4 and Conn4 are closed and RsOp4 is set to "N", so later code knows they must be
        ' reopened. Rs21 and RsOp21 are left as they are, so another call writes into the same
        ' open Rs21.
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        If HAVEPRT = "Y" Then
        End If
        ControlHide()
        ' CmdEnd is shown only after Rs4 and Conn4 are closed and ControlHide has run, so all
        ' database work is finished by the time the message appears.
        CmdEnd.Visible = True
        ' The path and name are only shown to the user, as PKTRN followed by PINO and ".MDB". PINO
        ' holds the order number of the last item read in the width pass.
        CmdEnd.Text = "轉好了, 檔案被存到 C:\ORIGIN 的資料夾, 檔案名稱是: " & PKTRN & PINO & ".MDB  請點此回修改畫面 !"
        ' Top and Height scale with ScrRate and Left and Width with ScrRate2. For example, ScrRate
        ' 1.2 puts Top at 2100.
        CmdEnd.Top = ScrRate * 1750
        ' Left and Width use ScrRate2, not ScrRate. For example, ScrRate2 1.2 gives Left 1800 and
        ' Width 6000, while ScrRate 1.2 gives Height 600.
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 5000
    End Sub

End Class
