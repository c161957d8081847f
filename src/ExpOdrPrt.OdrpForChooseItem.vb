' Prints an item table for the Rs1 rows whose FCTY equals ExpTableStru.MFA, after filling CSTMNAME
' and MADDA from the Rs8 row with the same code. It scans that FCTY range twice. The sizing pass
' measures every column at a trial font size and drops the size by half a point until the spare
' width leaves each margin at least 20. The printing pass lays out column positions and emits each
' OTRB = "*" row through ChineseTitle, ClmTle and FldKind, breaking pages when PAGEREST is below
' LINH. It then calls OdrP2 and EndDoc. The widths, positions, font size and counters are
' form-level fields shared with those routines.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

#Region "start"
    ''' <summary>
    ''' Needs ExpTableStru.MFA and PRTFORM set, Text53 and Text54 filled, and Rs1, Rs8, g and
    ''' Printer ready before the call. Text61 to Text69, Text610 and Text611 are overwritten as
    ''' scratch holders for measured widths, so they show the last values measured when the routine
    ''' ends.
    ''' </summary>
    Public Sub OdrpForChooseItem()
        Dim I, J As Double
        Dim EmpInf As String = ""

        ' Requery repositions the recordset, and Index is set before Seek because Seek matches
        ' against the current index only. Here it finds the first row whose CODE equals MFA.
        Rs8.Requery(-1) '2008/02/01
        Rs8.Index = "CODE" '2008/02/01
        Rs8.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ) '2008/02/01
        If Rs8.EOF = False Then '2008/02/01
            ' Convert.ToString turns a DBNull phone, fax or second address line into empty text,
            ' so those parts drop out of the joined header strings.
            ExpTableStru.CSTMNAME = Trim(Rs8.Fields("NAME").Value) + " TEL:" + Trim(Convert.ToString(Rs8.Fields("TEL1").Value)) + " FAX:" + Trim(Convert.ToString(Rs8.Fields("FAX1").Value)) '2008/02/01
            ExpTableStru.MADDA = Trim(Rs8.Fields("ADD1").Value) + Trim(Convert.ToString(Rs8.Fields("ADD2").Value)) '2008/02/01
        Else
            ' With no matching code both header fields become 60 blanks, so nothing from an
            ' earlier call carries over.
            ExpTableStru.CSTMNAME = Space(60) '2008/02/01
            ExpTableStru.MADDA = Space(60) '2008/02/01
        End If

        ' If no Rs1 row has FCTY = MFA, the routine ends here without measuring, printing or
        ' resizing the form.
        Rs1.Requery(-1) : Rs1.Index = "FCTY"
        Rs1.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            ' QtyAll0 starts as "Y" and flips to "N" on the first matching row with a positive
            ' QTY. Every sizing pass starts from font size 11.
            QtyAll0 = "Y" : FONTSZ = 11

            ' Each pass measures all columns at FONTSZ and computes the spare width DifLen. A pass
            ' that leaves EaMLen below 20 zeroes DifLen and lowers FONTSZ by 0.5, so the loop runs
            ' again at 10.5, 10, and so on. It stops only when a pass keeps DifLen of at least 15.
            DifLen = 0
            Do While DifLen < 15
                ' A new font is built each pass, so every width in that pass is measured at the
                ' same trial size.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ' The widths are cleared each pass because they are running maxima over rows;
                ' stale maxima from a larger font would block the shrink.
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
                FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0

                ' LENPCNT widens measured text slightly at larger sizes. At 11 it is 11 / 9 *
                ' 0.95, about 1.161; at 10 it is about 1.056; at 9 or below it is 1.
                If FONTSZ <= 11 And FONTSZ > 9 Then
                    LENPCNT = (FONTSZ / 9) * 0.95 ' 2009.02.07
                Else
                    LENPCNT = 1 ' 2009.02.07
                End If
                ' TAMT is reset with the widths, so after the loop it holds the total from the
                ' final pass only, not a sum over every font trial.
                TAMT = 0
                ExpTableStru.MDLR = Trim(Text54.Text)
                Rs1.Requery(-1) : Rs1.Index = "FCTY"
                Rs1.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)

                Do While Rs1.EOF = False
                    If Rs1.Fields("FCTY").Value = ExpTableStru.MFA Then
                        ' 2006.09.26
                        If Rs1.Fields("QTY").Value > 0 Then QtyAll0 = "N"
                        If OptIndex1.Checked = True Then
                            ' The item column uses a fixed factor of 1.3 instead of LENPCNT. A
                            ' measured width of 40 gives 40 * 15 * 1.3 = 780.
                            Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15 * 1.3
                        Else
                            Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * 1.3
                        End If
                        If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                        ' OptNbr10 gives no number column. OptNbr0 to OptNbr3 each put one number
                        ' field into FldLen2 and keep FldLen3 at 0. OptNbr4 to OptNbr9 each
                        ' measure a pair of fields into FldLen2 and FldLen3.
                        If OptNbr10.Checked = True Then
                            FldLen2 = 0 : FldLen3 = 0
                        End If
                        If OptNbr0.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        If OptNbr1.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        If OptNbr2.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        If OptNbr3.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            FldLen3 = 0
                        End If
                        '2006/04/21
                        If OptNbr4.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = (g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr5.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = (g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr6.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = (g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr7.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = (g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr8.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = (g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        If OptNbr9.Checked = True Then
                            Text62.Text = (g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                            Text63.Text = (g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15) * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                        ' Format(I, "##") yields "1" to "10" without padding, so the names read
                        ' DES1 to DES10, or DESP1 to DESP10 when OptDes1 is checked. A null field
                        ' measures 0, and FldLen4 keeps the widest line.
                        For I = 1 To 10
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" + Format(I, "##")
                            Else
                                DESVAR1 = "DES" + Format(I, "##")
                            End If
                            If IsDBNull(Rs1.Fields(DESVAR1).Value) = False Then
                                Text64.Text = (g.MeasureString(CStr(Rs1.Fields(DESVAR1).Value), XFont).Width * 15) * LENPCNT
                            Else
                                Text64.Text = CStr(0)
                            End If
                            If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                        Next I
                        ' Brand text is measured three ways: the full string, BRAND with MODELA,
                        ' and MODELB with YEA. That lets the description column hold it either on
                        ' one line or split over two.
                        If OptBnd1.Checked = True Then
                            If IsDBNull(Rs1.Fields("BRAND").Value) = False Then
                                Text64.Text = (g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value) + Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15) * LENPCNT
                                Text610.Text = (g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15) * LENPCNT
                                Text611.Text = (g.MeasureString(Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15) * LENPCNT
                            Else
                                Text64.Text = CStr(0) : Text610.Text = CStr(0) : Text611.Text = CStr(0)
                            End If
                            If CDbl(Text64.Text) > FldLen4 Then
                                ' This test runs only when the full brand string is wider than the
                                ' current FldLen4. Below 3600 the full string sets FldLen4 and
                                ' BndLin 1. At 3600 or more, BndLin becomes 2 and FldLen4 grows
                                ' only as far as the wider half.
                                If Text64.Text < 3600 Then
                                    FldLen4 = CDbl(Text64.Text) : BndLin = 1
                                Else
                                    BndLin = 2
                                    If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                                    If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                                End If
                            End If
                        Else
                            BndLin = 0
                        End If
                        ' A fixed 30 is added to the quantity width as padding.
                        Text65.Text = (g.MeasureString(CStr(Rs1.Fields("QTY").Value), XFont).Width * 15) * LENPCNT + 30
                        If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                        Text66.Text = (g.MeasureString(CStr(Rs1.Fields("UNIT").Value), XFont).Width * 15) * LENPCNT
                        If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                        ' In the CHOITEMPRT form, only rows marked "*" in OTRB count toward the
                        ' price width and TAMT; an unmarked row measures 0. The other columns are
                        ' measured for every row of the supplier.
                        If ExpTableStru.PRTFORM = "CHOITEMPRT" Then
                            If Rs1.Fields("OTRB").Value = "*" Then

                                '2006/05/26
                                If OptQty1.Checked = True Then

                                    ' The price decimals follow the options: OptDci0 gives 0,
                                    ' OptDci1 gives 1, OptDci3 gives 3, OptDci4 gives 4, and none
                                    ' of them gives 2. TAMT adds the price rounded by that format,
                                    ' so CST 12.345 with OptDci1 becomes 12.3, and 12.3 * QTY 10
                                    ' adds 123.
                                    If OptDci0.Checked = True Then
                                        Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15) * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value)
                                    Else
                                        If OptDci1.Checked = True Then
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value)
                                        Else
                                            If OptDci3.Checked = True Then
                                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15) * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value)
                                            Else
                                                If OptDci4.Checked = True Then
                                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15) * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value)
                                                Else
                                                    '2010.02.09
                                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15) * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value)

                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Without OptQty1 the total uses the remaining quantity QTY -
                                    ' TSHQTY. For example, CST 12.3, QTY 10 and TSHQTY 4 add 12.3
                                    ' * 6 = 73.8.
                                    If OptDci0.Checked = True Then
                                        Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15) * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                    Else
                                        If OptDci1.Checked = True Then
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                        Else
                                            If OptDci3.Checked = True Then
                                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15) * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15) * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                                Else
                                                    '2010.02.09
                                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15) * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))

                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            Else
                                Text67.Text = CStr(0)
                            End If
                        Else
                            ' Outside the CHOITEMPRT form the same decimal and quantity rules
                            ' apply to every matching row, marked or not.
                            If OptQty1.Checked = True Then
                                If OptDci0.Checked = True Then
                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15) * LENPCNT + 30
                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value)
                                Else
                                    If OptDci1.Checked = True Then
                                        Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15) * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value)
                                    Else
                                        If OptDci3.Checked = True Then
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value)
                                        Else
                                            If OptDci4.Checked = True Then
                                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15) * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value)
                                            Else
                                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15) * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value)

                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15) * LENPCNT + 30
                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                Else
                                    If OptDci1.Checked = True Then
                                        Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15) * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                    Else
                                        If OptDci3.Checked = True Then
                                            Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15) * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                        Else
                                            If OptDci4.Checked = True Then
                                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15) * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                            Else
                                                Text67.Text = (g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15) * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))

                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End If
                        ' FldLen7 keeps the widest price seen. Unmarked rows in the CHOITEMPRT
                        ' form contribute 0.
                        If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                        ' The amount is QTY * CST, not rounded to the price decimals, shown with
                        ' thousands separators and always two decimals, plus 40 padding. For
                        ' example, 1234.5 prints as "1,234.50".
                        Text68.Text = (g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, "#,###,##0.00"), XFont).Width * 15) * LENPCNT + 40
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text) '2010.02.09
                        ' MDLR is the same for every row, so FldLen9 ends up as its single
                        ' measured width.
                        Text69.Text = (g.MeasureString(CStr(ExpTableStru.MDLR), XFont).Width * 15) * LENPCNT
                        If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveLast() : Rs1.MoveNext()
                    End If
                Loop
                ' FldLen9 counts twice because the MDLR text is placed ahead of both the price
                ' (FldChr7 to FldChr8) and the amount (FldChr9 to FldChr10).
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
                ' DifLen is the width left for margins. A TtlWidth of 8000 leaves 10773 - 8000 -
                ' 18 = 2755.
                DifLen = 10773 - TtlWidth - 18 '2008.12.26
                If DifLen >= 14 Then
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        ' The divisor gives each bordered column a margin on both sides. In the
                        ' two-number layout the positions below add exactly 14 EaMLen. So 2755
                        ' gives Int(2755 / 7 / 2) = 196 there, and Int(2755 / 6 / 2) = 229
                        ' otherwise.
                        EaMLen = Int((DifLen / 7) / 2)
                    Else
                        EaMLen = Int((DifLen / 6) / 2)

                    End If
                    ' A margin under 20 counts as too tight. With 14 margins that means any DifLen
                    ' below 280 forces a smaller font.
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5 : DifLen = 0
                    Else
                        ' EaMLen is kept and DifLen keeps its value, at least 240 here, so the
                        ' sizing loop ends.
                        EaMLen = EaMLen
                    End If
                Else
                    ' A DifLen under 14, including a negative one when the columns overflow, also
                    ' shrinks the font and repeats the pass.
                    DifLen = 0 : FONTSZ = FONTSZ - 0.5
                End If
            Loop
            If QtyAll0 = "N" Then ' 2006.09.26

                ' FldPnt values are x positions of vertical rules and FldChr values are where text
                ' starts. The table's left edge is fixed at 300, and each text start sits one
                ' margin inside its rule.
                FldPnt1 = 300 : FldChr1 = FldPnt1 + EaMLen

                FldPnt2 = FldChr1 + FldLen1 + EaMLen : FldChr2 = FldPnt2 + EaMLen
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    FldPnt3 = FldChr2 + FldLen2 + EaMLen : FldChr3 = FldPnt3 + EaMLen
                    FldPnt4 = FldChr3 + FldLen3 + EaMLen
                Else
                    ' With at most one number column, FldPnt3 lies on FldPnt2 so no extra rule
                    ' shows. The single number width FldLen2 is then laid out between FldChr3 and
                    ' FldPnt4.
                    FldPnt3 = FldPnt2 : FldChr3 = FldPnt3 + EaMLen : FldLen3 = 0 : FldPnt4 = FldChr3 + FldLen2 + EaMLen
                End If
                ' Each text start here is offset by 2 beyond the margin. The description cell ends
                ' one margin after its FldLen4 width.
                FldChr4 = FldPnt4 + 2 + EaMLen : FldPnt5 = FldChr4 + FldLen4 + EaMLen
                ' Quantity and unit share one bordered cell. The unit text starts 2 after the
                ' quantity width, with no rule between them.
                FldChr5 = FldPnt5 + 2 + EaMLen - 2 : FldChr6 = FldChr5 + FldLen5 + 2
                FldPnt6 = FldChr6 + FldLen6 + EaMLen : FldChr7 = FldPnt6 + 2 + EaMLen - 2
                ' The price cell holds the MDLR text at FldChr7 and the price at FldChr8. The
                ' amount cell below repeats the same pattern.
                FldChr8 = FldChr7 + FldLen9 + 2 : FldPnt7 = FldChr8 + FldLen7 + EaMLen
                FldChr9 = FldPnt7 + 2 + EaMLen - 2
                ' In the two-number layout FldPnt8 = 300 + TtlWidth + 14 * EaMLen + 8. Because 14
                ' * EaMLen cannot exceed DifLen, the right edge never passes 300 + 10773 - 18 + 8
                ' = 11063.
                FldChr10 = FldChr9 + FldLen9 + 2 : FldPnt8 = FldChr10 + FldLen8 + EaMLen

                FSTPRT = "Y"
                If FSTPRT <> "STOP" Then

                    ' The page height is read from Text53. PAGEREST is what gets compared with
                    ' LINH before each printed line.
                    PAGEHIGH = CDbl(Text53.Text) : PAGEREST = PAGEHIGH

                    ' VB names are case-insensitive, so the cx and cy used below are these same CX
                    ' and CY variables.
                    CX = 300 : CY = 400
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.DrawStyle = 0
                    Rect = 1 : Pag = 1

                    I = 1
                    ' The printing pass restarts the scan at the first row with FCTY = MFA, the
                    ' same range the sizing pass measured.
                    Rs1.Requery(-1) : Rs1.Index = "FCTY"
                    Rs1.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)

                    Do While Rs1.EOF = False
                        ' TtlLin counts the printed lines this row needs: one for the first
                        ' description line, plus extras added below.
                        TtlLin = 1
                        If Rs1.Fields("FCTY").Value = ExpTableStru.MFA Then

                            If Trim(Rs1.Fields("OTRB").Value) = "*" Then

                                If OptQty1.Checked = True Then
                                    PrintQty = Rs1.Fields("QTY").Value
                                    '2006/05/26
                                Else
                                    PrintQty = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value

                                End If
                                If PrintQty > 0 Then
                                    ' Rest Total Line Number For input make up to 10

                                    For J = 1 To 10
                                        If OptDes1.Checked = True Then
                                            DESVAR1 = "DESP" & Format(J, "##")

                                        Else
                                            DESVAR1 = "DES" & Format(J, "##")
                                        End If
                                        If J > 1 Then ' 2006.07.14
                                            If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                                TtlLin = TtlLin + 1
                                            End If
                                        End If
                                    Next
                                    If OptBnd1.Checked = True Then
                                        If IsDBNull(Rs1.Fields("BRAND").Value) = False Then
                                            ' These widths leave out LENPCNT, but FldLen4 includes
                                            ' it. BndLin is 1 when the full brand string is
                                            ' narrower than FldLen4, 2 when it is not, and 0 when
                                            ' BRAND is null.
                                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value) + Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                                            Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15
                                            Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                                        Else
                                            Text64.Text = CStr(0)
                                            Text610.Text = CStr(0)
                                            Text611.Text = CStr(0)
                                        End If
                                        If CDbl(Text64.Text) > 0 Then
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
                                    TtlLin = TtlLin + BndLin

                                    '2006.02.14
                                    If IsDBNull(Rs1.Fields("BARCODENBR").Value) = False Then
                                        If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                                            BarLin = 1
                                        Else
                                            BarLin = 0
                                        End If
                                    Else
                                        BarLin = 0
                                    End If
                                    TtlLin = TtlLin + BarLin

                                    ' While Rect is 1, this row draws the title and the framed
                                    ' column-heading band, then calls FldKind with MTIT "1",
                                    ' instead of running the per-line loop.
                                    If Rect = 1 Then
                                        Printer.CurrentX = cx : Printer.CurrentY = cy
                                        ' MTIT picks the ChineseTitle variant: "0" on page 1 and
                                        ' "1" on later pages.
                                        If Pag = 1 Then MTIT = "0" Else MTIT = "1"
                                        ChineseTitle()

                                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = cy + 300
                                        ' The rows are 300 high (LINH), and the heading band
                                        ' starts 100 below the title position.
                                        LINH = 300 : cy = Printer.CurrentY + 100

                                        ' The heading frame is a thick outer box from FldPnt1 to
                                        ' FldPnt8, with thin inner rules at FldPnt2 through
                                        ' FldPnt7.
                                        Printer.DrawWidth = 4
                                        Printer.Line(FldPnt1, cy, FldPnt1, cy + LINH)
                                        Printer.Line(FldPnt8, cy, FldPnt8, cy + LINH)

                                        Printer.Line(FldPnt1, cy, FldPnt8, cy)
                                        Printer.Line(FldPnt1, cy + LINH, FldPnt8, cy + LINH)

                                        Printer.DrawWidth = 2
                                        Printer.Line(FldPnt2, cy, FldPnt2, cy + LINH)
                                        Printer.Line(FldPnt3, cy, FldPnt3, cy + LINH)
                                        Printer.Line(FldPnt4, cy, FldPnt4, cy + LINH)
                                        Printer.Line(FldPnt5, cy, FldPnt5, cy + LINH)
                                        Printer.Line(FldPnt6, cy, FldPnt6, cy + LINH)
                                        Printer.Line(FldPnt7, cy, FldPnt7, cy + LINH)


                                        ' ClmTle prints the headings inside the band, then FldKind
                                        ' runs with MTIT "1". A thin rule then closes the band at
                                        ' cy.
                                        ClmTle() : MTIT = "1" : FldKind()
                                        Printer.DrawWidth = 2
                                        Printer.Line(FldPnt1, cy, FldPnt8, cy)

                                        ' Clearing OTRB and saving it unmarks the row, so a later
                                        ' run will not print it again. MoveNext follows the Update
                                        ' so the next row is read.
                                        Rs1.Fields("OTRB").Value = "" : Rs1.Update() '2010.05.20
                                        Rs1.MoveNext() '2010.05.20

                                    Else
                                        ' Each of the row's TtlLin lines goes through FldKind with
                                        ' MTIT "2" while PAGEREST still has room for LINH.
                                        For I = 1 To TtlLin
                                            If PAGEREST >= LINH Then
                                                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : CY = Printer.CurrentY
                                                LINH = 300 : MTIT = "2" : FldKind()
                                            Else
                                                I = I - 1 : Printer.DrawWidth = 4 : Printer.FontBold = True : Printer.Line(FldPnt1, cy, FldPnt8, cy) : cy = cy + 10 : Printer.CurrentY = cy
                                                Printer.FontSize = FONTSZ : Printer.FontBold = True
                                                ' The page label is right-aligned 300 inside
                                                ' FldPnt8: its measured width, times 15, is
                                                ' subtracted from that edge.
                                                Printer.CurrentX = (FldPnt8 - (g.MeasureString("PAGE " + "  " + Format(CInt(Pag), "####"), XFont).Width * 15) - 300)
                                                Printer.Print("PAGE " + "  " + Format(CInt(Pag), "####"))
                                                Printer.FontBold = False
                                                Printer.DrawWidth = 2
                                                ' Pag moves to the next page number, and CX, CY and
                                                ' PAGEREST return to their top-of-page values before
                                                ' NewPage.
                                                Pag = Pag + 1 : CX = 300 : CY = 400 : PAGEREST = PAGEHIGH
                                                ' Later pages use title variant "1", and PAGTRN is
                                                ' set to "Y" on every page break.
                                                Printer.NewPage() : MTIT = "1" : ChineseTitle() : PAGTRN = "Y" : Printer.CurrentX = FldPnt1
                                                Printer.CurrentY = CY + 300 : LINH = 300 : cy = Printer.CurrentY + 100
                                                Printer.DrawWidth = 4
                                                Printer.Line(FldPnt1, cy, FldPnt1, cy + LINH)
                                                Printer.Line(FldPnt8, cy, FldPnt8, cy + LINH)
                                                Printer.Line(FldPnt1, cy, FldPnt8, cy)
                                                Printer.Line(FldPnt1, cy + LINH, FldPnt8, cy + LINH)

                                                Printer.DrawWidth = 2
                                                Printer.Line(FldPnt2, cy, FldPnt2, cy + LINH)
                                                Printer.Line(FldPnt3, cy, FldPnt3, cy + LINH)
                                                Printer.Line(FldPnt4, cy, FldPnt4, cy + LINH)
                                                Printer.Line(FldPnt5, cy, FldPnt5, cy + LINH)
                                                Printer.Line(FldPnt6, cy, FldPnt6, cy + LINH)
                                                Printer.Line(FldPnt7, cy, FldPnt7, cy + LINH)
                                                ClmTle()
                                                ' cy moves below the repeated heading band so the
                                                ' retried line prints under it.
                                                cy = cy + LINH
                                            End If
                                        Next
                                        Rs1.Fields("OTRB").Value = "" : Rs1.Update() '2010.05.20
                                        Rs1.MoveNext() '2010.05.20
                                    End If
                                Else ' 數量為0不印
                                    Rs1.Fields("OTRB").Value = "" : Rs1.Update() '2010.05.20
                                    Rs1.MoveNext() '2010.05.20

                                End If
                            Else
                                Rs1.MoveNext() '2010.05.20

                            End If
                        Else
                            Rs1.MoveLast() : Rs1.MoveNext()
                        End If
                    Loop
                    ' FSTPRT is checked again after the scan. When it reads STOP, the form is
                    ' resized, the connections are closed, the form is closed and EXPALL is shown,
                    ' and no EndDoc is sent.
                    If FSTPRT = "STOP" Then
                        Me.Top = 0 : Me.Left = 0 : Me.Height = ScrRate * 6900 : Me.Width = ScrRate2 * 9600
                        CloseRsConn() : Me.Close()
                        EXPALL.Show()
                    Else
                        ' A thick rule closes the last page's table at cy. OdrP2 runs before
                        ' EndDoc so its output lands in the same print job.
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, cy, FldPnt8, cy)
                        OdrP2()
                        Printer.EndDoc()
                    End If
                Else
                    ' With no positive quantity, only the STOP flag is set and the form is
                    ' resized. Nothing is printed and no row is unmarked.
                    FSTPRT = "STOP"
                    Me.Top = 0 : Me.Left = 0 : Me.Height = ScrRate * 6900 : Me.Width = ScrRate2 * 9600
                End If
            End If
        End If
    End Sub
#End Region
End Class
