' Prints an order sheet for the key held in MFA. It first looks the key up in Rs8 to build the
' CSTMNAME and MADDA strings, filling two fields with defaults when they are empty. It then reads
' the matching Rs1 rows twice. The first pass measures every column's text and lowers the font in
' half-point steps until the columns and their padding fit a fixed width, giving the widths
' (FldLen*) and padding (EaMLen) from which the rule positions (FldPnt*) and text positions
' (FldChr*) are derived. The second pass prints each row line by line, starting new pages as
' needed, while ChineseTitle, ClmTle, FldKind and OdrP2 are called with these form-level values in
' place.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the form-level recordsets Rs8 and Rs1 and the Graphics object g for text measurement,
    ''' so all of them must be ready before the call. Nothing is printed unless Rs1 has at least one
    ''' row for MFA with QTY above zero.
    ''' </summary>
    Sub Odrp()

        ' Requery runs before the Seek so the lookup sees current table contents. Seek on the CODE
        ' index moves to the first row whose key equals MFA, and leaves EOF true when there is no
        ' such row.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MFA, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            ' TEL1, FAX1 and ADD2 pass through Convert.ToString, which turns a database null into
            ' an empty string. NAME and ADD1 are trimmed directly.
            CSTMNAME = Trim(Rs8.Fields("NAME").Value) & " TEL:" & Trim(Convert.ToString(Rs8.Fields("TEL1").Value)) & " FAX:" & Trim(Convert.ToString(Rs8.Fields("FAX1").Value))
            MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Convert.ToString(Rs8.Fields("ADD2").Value))
            ' An empty CSTDLR or CFTCBM is written back to this customer row with a default chosen
            ' by Version ("RMB"/"2" for "CN", "NT$"/"1" otherwise). The Update that follows runs
            ' whenever the row was found, even when neither field changed.
            If IsDBNull(Rs8.Fields("CSTDLR").Value) Then
                If Version = "CN" Then
                    Rs8.Fields("CSTDLR").Value = "RMB"
                Else
                    Rs8.Fields("CSTDLR").Value = "NT$"
                End If
            End If
            If IsDBNull(Rs8.Fields("CFTCBM").Value) Then
                If Version = "CN" Then
                    Rs8.Fields("CFTCBM").Value = "2"
                Else
                    Rs8.Fields("CFTCBM").Value = "1"
                End If
            End If

            Rs8.Update()
        Else
            ' With no customer row, both strings become 60 spaces, so no text from an earlier
            ' lookup remains in them.
            CSTMNAME = Space(60)
            MADDA = Space(60)
        End If

        ' This first Seek only decides whether there is anything to print. The rows are read again
        ' in every sizing pass and once more for printing.
        Rs1.Requery()
        Rs1.Index = "FCTY"
        Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            ' QtyAll0 starts as "Y" and becomes "N" when any matching row has QTY above zero. Only
            ' then is a layout computed and anything printed.
            QtyAll0 = "Y"
            Dim I As Double
            Dim J As Double
            ' Sizing starts at 12 pt Times New Roman. A pass that leaves too little slack lowers
            ' FONTSZ by 0.5 and forces DifLen to 0, so the While runs again. A pass that fits
            ' leaves DifLen at 240 or more, which ends the loop.
            FONTSZ = 12
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            DifLen = 0
            While DifLen < 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Every column maximum is cleared at the start of a pass, because widths measured
                ' at the previous, larger font no longer apply.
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
                ' LENPCNT enlarges measured widths for fonts above 9 pt. For example, 12 pt gives
                ' 12/9*0.95 ≈ 1.267, 10 pt gives ≈ 1.056, and 9 pt or smaller gives exactly 1.
                If FONTSZ <= 12 And FONTSZ > 9 Then
                    LENPCNT = (FONTSZ / 9) * 0.95
                Else
                    LENPCNT = 1
                End If
                ' TAMT is rebuilt from zero on each pass, so after the loop it holds the total
                ' from the accepted pass only.
                TAMT = 0
                ' The width of MDLR becomes FldLen9. That width is reserved twice in the total:
                ' once in front of the unit price and once in front of the amount.
                MDLR = Trim(Text54.Text)
                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)
                ' Rows arrive in FCTY index order starting at the first match. The first row with
                ' a different FCTY ends the scan: MoveLast followed by MoveNext puts the recordset
                ' at EOF.
                While Not Rs1.EOF
                    If Rs1.Fields("FCTY").Value = MFA Then
                        For I = 0 To (Rs1.Fields.Count - 1)
                            ' Null columns are replaced in the recordset: adVarWChar columns
                            ' become "" and every other type becomes 0. This keeps DBNull out of
                            ' the Trim, MeasureString and arithmetic calls that follow.
                            If IsDBNull(Rs1.Fields(I).Value) Then
                                If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                    Rs1.Fields(I).Value = ""
                                Else
                                    Rs1.Fields(I).Value = 0
                                End If
                            End If
                        Next
                        If Rs1.Fields("QTY").Value > 0 Then
                            QtyAll0 = "N"
                        End If
                        If OptIndex1.Checked Then
                            ' Width of column 1. The measured text gets a trailing period and a
                            ' fixed 1.3 factor instead of LENPCNT. The factor 15 scales measured
                            ' widths into the units of the printer positions computed later. The
                            ' Text6x boxes hold each measured width, which is read back with CDbl.
                            Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15 * 1.3
                        Else
                            Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * 1.3
                        End If
                        If CDbl(Text61.Text) > FldLen1 Then
                            FldLen1 = CDbl(Text61.Text)
                        End If
                        ' The OptNbr options choose the number columns. OptNbr10 leaves columns 2
                        ' and 3 at width 0. OptNbr0 to OptNbr3 put one field in column 2 and keep
                        ' column 3 at 0. OptNbr4 to OptNbr9 put a pair of fields in columns 2 and
                        ' 3. Each column keeps the widest value over all rows.
                        If OptNbr10.Checked = True Then
                            FldLen2 = 0
                            FldLen3 = 0
                        End If
                        If OptNbr0.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            FldLen3 = 0
                        End If
                        If OptNbr1.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            FldLen3 = 0
                        End If
                        If OptNbr2.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            FldLen3 = 0
                        End If
                        If OptNbr3.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            FldLen3 = 0
                        End If
                        If OptNbr4.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            Text63.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                        If OptNbr5.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                        If OptNbr6.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                        If OptNbr7.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                        If OptNbr8.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                        If OptNbr9.Checked = True Then
                            Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text62.Text) > FldLen2 Then
                                FldLen2 = CDbl(Text62.Text)
                            End If
                            Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text63.Text) > FldLen3 Then
                                FldLen3 = CDbl(Text63.Text)
                            End If
                        End If
                        ' Format(J, "##") yields "1" to "10" without padding, so the field names
                        ' run DES1 to DES10, or DESP1 to DESP10 when OptDes1 is set. Column 4
                        ' takes the widest of the ten.
                        For J = 1 To 10
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" + Format(J, "##")
                            Else
                                DESVAR1 = "DES" + Format(J, "##")
                            End If
                            If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                                Text64.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT
                            Else
                                Text64.Text = 0
                            End If
                            If CDbl(Text64.Text) > FldLen4 Then
                                FldLen4 = CDbl(Text64.Text)
                            End If
                        Next J
                        'BOX ALL FIELD
                        If OptBnd1.Checked Then
                            ' The one-line brand text (BRAND+MODELA+MODELB+YEA) is tried first. If
                            ' it is under 3600 it can widen column 4, and BndLin becomes 1.
                            ' Otherwise it is split into BRAND+MODELA and MODELB+YEA, BndLin
                            ' becomes 2, and the wider half can widen column 4. Example: combined
                            ' 4000, halves 2100 and 1900, FldLen4 1500 gives BndLin 2 and FldLen4
                            ' 2100. When the combined width does not exceed FldLen4, BndLin keeps
                            ' its earlier value.
                            If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value) + Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                                Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 * LENPCNT
                                Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                            Else
                                Text64.Text = 0
                                Text610.Text = 0
                                Text611.Text = 0
                            End If
                            If CDbl(Text64.Text) > FldLen4 Then
                                If Text64.Text < 3600 Then
                                    FldLen4 = CDbl(Text64.Text)
                                    BndLin = 1
                                Else
                                    BndLin = 2
                                    If CDbl(Text610.Text) > FldLen4 Then
                                        FldLen4 = CDbl(Text610.Text)
                                    End If
                                    If CDbl(Text611.Text) > FldLen4 Then
                                        FldLen4 = CDbl(Text611.Text)
                                    End If
                                End If
                            End If
                        Else
                            BndLin = 0
                        End If
                        'BOX ALL FIELD
                        Text65.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15 * LENPCNT + 30
                        ' The quantity width includes 30 extra units. Quantity and unit are later
                        ' laid out side by side inside one box, so FldLen5 and FldLen6 together
                        ' set that box's width.
                        If CDbl(Text65.Text) > FldLen5 Then
                            FldLen5 = CDbl(Text65.Text)
                        End If
                        Text66.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text66.Text) > FldLen6 Then
                            FldLen6 = CDbl(Text66.Text)
                        End If
                        ' Under PRTFORM "CHOITEMPRT", only rows whose OTRB is "*" are measured for
                        ' the price column and added to TAMT. When a row is skipped, Text67 still
                        ' holds the previous row's width, so the maximum below stays unchanged.
                        If PRTFORM = "CHOITEMPRT" Then
                            If Rs1.Fields("OTRB").Value = "*" Then
                                ' With OptQty1 the cost is multiplied by QTY. Otherwise it is
                                ' multiplied by QTY minus TSHQTY. The decimal option picks the
                                ' cost format: OptDci0 none, OptDci1 one, OptDci3 three, OptDci4
                                ' four, anything else two. TAMT adds the rounded, formatted cost,
                                ' not the raw CST: CST 12.345 with QTY 10 under OptDci1 adds
                                ' 12.3*10 = 123.
                                If OptQty1.Checked = True Then
                                    If OptDci0.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value)
                                    Else
                                        If OptDci1.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value)
                                        Else
                                            If OptDci3.Checked = True Then
                                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value)
                                            Else
                                                If OptDci4.Checked = True Then
                                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value)
                                                Else
                                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value)
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Same five formats as above, but each cost is multiplied by
                                    ' the untaken quantity QTY - TSHQTY. With OptDci0, a cost of 0
                                    ' is measured as empty text plus 30, while the total pattern
                                    ' still produces 0.
                                    If OptDci0.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                    Else
                                        If OptDci1.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                        Else
                                            If OptDci3.Checked = True Then
                                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                            Else
                                                If OptDci4.Checked = True Then
                                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                                Else
                                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' For forms other than "CHOITEMPRT", every matching row is measured
                            ' and added, using the same quantity and decimal choices.
                            If OptQty1.Checked = True Then
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value)
                                Else
                                    If OptDci1.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value)
                                    Else
                                        If OptDci3.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value)
                                        Else
                                            If OptDci4.Checked = True Then
                                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value)
                                            Else
                                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value)
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                                    TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                Else
                                    If OptDci1.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                                        TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                    Else
                                        If OptDci3.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                                            TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                        Else
                                            If OptDci4.Checked = True Then
                                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                            Else
                                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                                TAMT = TAMT + (CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If CDbl(Text67.Text) > FldLen7 Then
                            FldLen7 = CDbl(Text67.Text)
                        End If
                        ' The amount column is measured from the unrounded QTY*CST with thousands
                        ' separators and two decimals, plus 40 units. Neither OptQty1 nor the
                        ' decimal option affects it.
                        Text68.Text = g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, "#,###,##0.00"), XFont).Width * 15 * LENPCNT + 40
                        If CDbl(Text68.Text) > FldLen8 Then
                            FldLen8 = CDbl(Text68.Text)
                        End If
                        ' MDLR does not change within a pass, so FldLen9 ends up as its width at
                        ' the current font.
                        Text69.Text = g.MeasureString(MDLR, XFont).Width * 15 * LENPCNT
                        If CDbl(Text69.Text) > FldLen9 Then
                            FldLen9 = CDbl(Text69.Text)
                        End If
                        Rs1.MoveNext()
                    Else
                        ' Past the last row for MFA: moving to EOF ends this pass.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                End While
                ' DifLen is the slack left in a fixed width of 10773 after the total column width
                ' and 18 reserved units. Example: TtlWidth 9000 gives DifLen 1755.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + (FldLen9 * 2)
                DifLen = 10773 - TtlWidth - 18
                ' The slack is split into padding on both sides of each column: 7 columns (14
                ' gaps) when a number pair is shown, otherwise 6 columns (12 gaps). With DifLen
                ' 1755 and 6 columns, EaMLen = Int(1755/12) = 146. Padding under 20 counts as not
                ' fitting, so the layout is accepted only when DifLen is at least 240, or 280 with
                ' 7 columns.
                If DifLen >= 14 Then
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        EaMLen = Int(DifLen / 7 / 2)
                    Else
                        EaMLen = Int(DifLen / 6 / 2)
                    End If
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5 : DifLen = 0
                    Else
                        ' Accepted. DifLen keeps its value of at least 240, so the While condition
                        ' is false and FONTSZ, XFont and all FldLen values stay as measured.
                        EaMLen = EaMLen
                    End If
                Else
                    ' Slack below 14, including negative slack, means the columns overflow: retry
                    ' half a point smaller.
                    DifLen = 0
                    FONTSZ = FONTSZ - 0.5
                End If
            End While
            ' FldPnt values are the x positions of the vertical rules, starting at the left border
            ' 300. FldChr values are where text starts, EaMLen to the right of its rule. Each box
            ' is its text width plus EaMLen on both sides, which is the 2*EaMLen per column that
            ' the slack division assumed.
            If QtyAll0 = "N" Then
                FldPnt1 = 300
                FldChr1 = FldPnt1 + EaMLen
                FldPnt2 = FldChr1 + FldLen1 + EaMLen
                FldChr2 = FldPnt2 + EaMLen
                ' In pair mode column 3 gets its own box. Otherwise FldPnt3 falls on FldPnt2 and
                ' FldLen3 is forced to 0, so the rule drawn at FldPnt3 overlaps the one at FldPnt2
                ' and column 2 runs directly to FldPnt4.
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    FldPnt3 = FldChr2 + FldLen2 + EaMLen
                    FldChr3 = FldPnt3 + EaMLen
                    FldPnt4 = FldChr3 + FldLen3 + EaMLen
                Else
                    FldPnt3 = FldPnt2
                    FldChr3 = FldPnt3 + EaMLen
                    FldLen3 = 0
                    FldPnt4 = FldChr3 + FldLen2 + EaMLen
                End If
                ' The "+2 - 2" terms cancel, so FldChr5, FldChr7 and FldChr9 sit exactly EaMLen
                ' after their rules. The box FldPnt5..FldPnt6 holds quantity then unit, 2 units
                ' apart. FldPnt6..FldPnt7 holds MDLR at FldChr7 then the price at FldChr8.
                ' FldPnt7..FldPnt8 holds MDLR at FldChr9 then the amount at FldChr10. FldPnt8 is
                ' the right border.
                FldChr4 = FldPnt4 + 2 + EaMLen
                FldPnt5 = FldChr4 + FldLen4 + EaMLen
                FldChr5 = FldPnt5 + 2 + EaMLen - 2
                FldChr6 = FldChr5 + FldLen5 + 2
                FldPnt6 = FldChr6 + FldLen6 + EaMLen
                FldChr7 = FldPnt6 + 2 + EaMLen - 2
                FldChr8 = FldChr7 + FldLen9 + 2
                FldPnt7 = FldChr8 + FldLen7 + EaMLen
                FldChr9 = FldPnt7 + 2 + EaMLen - 2
                FldChr10 = FldChr9 + FldLen9 + 2
                FldPnt8 = FldChr10 + FldLen8 + EaMLen
                ' The print dialog appears only while FSTPRT is "Y". A result of 1 (OK) sets "N",
                ' so later calls print without asking. Any other result sets "STOP".
                If FSTPRT = "Y" Then
                    AA = PDialog1.ShowDialog
                    If AA <> 1 Then
                        FSTPRT = "STOP"
                    Else
                        FSTPRT = "N"
                    End If
                End If
                If FSTPRT <> "STOP" Then
                    ' Text53 must hold a number, because CDbl throws otherwise. PAGEREST starts at
                    ' the full page height and is compared with the row height LINH before each
                    ' line is printed.
                    PAGEHIGH = CDbl(Text53.Text)
                    PAGEREST = PAGEHIGH
                    Printer.PrintQuality = PrinterObjectConstants.vbPRPQHigh
                    ' CX and CY give the top-left start of the title on each page and are set back
                    ' to 300 and 400 after every page break.
                    CX = 300
                    CY = 400
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.DrawStyle = DrawStyleConstants.vbSolid
                    Rect = 1
                    Pag = 1
                    I = 1
                    Rs1.Requery()
                    Rs1.Index = "FCTY"
                    Rs1.Seek(MFA, SeekEnum.adSeekFirstEQ)
                    While Not Rs1.EOF
                        ' TtlLin counts a row's printed lines: 1 for the first line, plus each
                        ' non-blank DES2..DES10 (or DESP), plus BndLin brand lines, plus 1 for a
                        ' non-blank BARCODENBR. Example: DES2 and DES3 filled, brand split and a
                        ' barcode give 1+2+2+1 = 6.
                        TtlLin = 1
                        ' Unlike the sizing pass, this FCTY comparison trims both sides.
                        If Trim(Rs1.Fields("FCTY").Value) = Trim(MFA) Then
                            If OptQty1.Checked = True Then
                                PrintQty = Rs1.Fields("QTY").Value
                            Else
                                PrintQty = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                            End If
                            ' Rows whose PrintQty is 0 or less are skipped. A row measured in the
                            ' sizing pass may therefore not be printed here.
                            If PrintQty > 0 Then
                                For J = 1 To 10
                                    If OptDes1.Checked = True Then
                                        DESVAR1 = "DESP" + Format(J, "##")
                                    Else
                                        DESVAR1 = "DES" + Format(J, "##")
                                    End If
                                    If J > 1 Then
                                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                            TtlLin = TtlLin + 1
                                        End If
                                    End If
                                Next J
                                'BOX ALL FIELD
                                If OptBnd1.Checked Then
                                    ' The brand text is measured again, without LENPCNT, and
                                    ' compared with the final FldLen4. Narrower text takes one
                                    ' line, wider text takes two, and no brand takes none.
                                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                        Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value) + Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                                        Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15
                                        Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) + Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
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
                                'BOX ALL FIELD
                                TtlLin = TtlLin + BndLin
                                If Not IsDBNull(Rs1.Fields("BARCODENBR").Value) Then
                                    If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                                        BarLin = 1
                                    Else
                                        BarLin = 0
                                    End If
                                Else
                                    BarLin = 0
                                End If
                                TtlLin = TtlLin + BarLin
                                If Rect = 1 Then
                                    Printer.CurrentX = CX
                                    Printer.CurrentY = CY
                                    If Pag = 1 Then
                                        MTIT = "0"
                                        ChineseTitle()
                                    Else
                                        MTIT = "1"
                                        ChineseTitle()
                                    End If
                                    Printer.CurrentX = FldPnt1
                                    ' The header box starts 400 below the title position and is
                                    ' LINH = 300 units tall. The outer frame is drawn at width 4
                                    ' and the inner rules at width 2, at the positions computed
                                    ' above.
                                    Printer.CurrentY = CY + 300
                                    LINH = 300
                                    CY = Printer.CurrentY + 100
                                    Printer.DrawWidth = 4
                                    Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
                                    Printer.Line((FldPnt8), (CY), (FldPnt8), (CY + LINH))
                                    Printer.Line((FldPnt1), (CY), (FldPnt8), (CY))
                                    Printer.Line((FldPnt1), (CY + LINH), (FldPnt8), (CY + LINH))
                                    Printer.DrawWidth = 2
                                    Printer.Line((FldPnt2), (CY), (FldPnt2), (CY + LINH))
                                    Printer.Line((FldPnt3), (CY), (FldPnt3), (CY + LINH))
                                    Printer.Line((FldPnt4), (CY), (FldPnt4), (CY + LINH))
                                    Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
                                    Printer.Line((FldPnt6), (CY), (FldPnt6), (CY + LINH))
                                    Printer.Line((FldPnt7), (CY), (FldPnt7), (CY + LINH))
                                    ClmTle()
                                    MTIT = "1"
                                    I = 1
                                    xxi = I
                                    FldKind()
                                    Printer.DrawWidth = 2
                                    Printer.Line((FldPnt1), (CY), (FldPnt8), (CY))
                                    Rs1.MoveNext()
                                Else
                                    For I = 1 To TtlLin
                                        xxi = I
                                        If PAGEREST >= LINH Then
                                            Printer.CurrentX = FldPnt1
                                            Printer.CurrentY = CY
                                            CY = Printer.CurrentY
                                            LINH = 300
                                            MTIT = "2"
                                            FldKind()
                                        Else
                                            I = I - 1
                                            xxi = I
                                            Printer.DrawWidth = 4
                                            Printer.FontBold = True
                                            Printer.Line((FldPnt1), (CY), (FldPnt8), (CY))
                                            CY = CY + 10
                                            Printer.CurrentY = CY
                                            Printer.FontSize = FONTSZ
                                            Printer.FontBold = True
                                            ' Right-aligns the page label 300 units inside
                                            ' FldPnt8, measured with XFont. XFont has the same
                                            ' size as the printer font because the accepted pass
                                            ' left FONTSZ unchanged after creating XFont.
                                            Printer.CurrentX = FldPnt8 - g.MeasureString("PAGE   " + Format(Pag, "####"), XFont).Width * 15 - 300
                                            Printer.Print("PAGE   " + Format(Pag, "####"))
                                            Printer.FontBold = False
                                            Printer.DrawWidth = 2
                                            Pag = Pag + 1
                                            CX = 300
                                            CY = 400
                                            PAGEREST = PAGEHIGH
                                            Printer.NewPage()
                                            MTIT = "1"
                                            ChineseTitle()
                                            PAGTRN = "Y"
                                            Printer.CurrentX = FldPnt1
                                            Printer.CurrentY = CY + 300
                                            LINH = 300
                                            CY = Printer.CurrentY + 100
                                            Printer.DrawWidth = 4
                                            Printer.Line((FldPnt1), (CY), (FldPnt1), (CY + LINH))
                                            Printer.Line((FldPnt8), (CY), (FldPnt8), (CY + LINH))
                                            Printer.Line((FldPnt1), (CY), (FldPnt8), (CY))
                                            Printer.Line((FldPnt1), (CY + LINH), (FldPnt8), (CY + LINH))
                                            Printer.DrawWidth = 2
                                            Printer.Line((FldPnt2), (CY), (FldPnt2), (CY + LINH))
                                            Printer.Line((FldPnt3), (CY), (FldPnt3), (CY + LINH))
                                            Printer.Line((FldPnt4), (CY), (FldPnt4), (CY + LINH))
                                            Printer.Line((FldPnt5), (CY), (FldPnt5), (CY + LINH))
                                            Printer.Line((FldPnt6), (CY), (FldPnt6), (CY + LINH))
                                            Printer.Line((FldPnt7), (CY), (FldPnt7), (CY + LINH))
                                            ClmTle()
                                            CY = CY + LINH
                                        End If
                                    Next I
                                    Rs1.MoveNext()
                                End If
                            Else
                                ' Matching row with nothing to print.
                                Rs1.MoveNext()
                            End If
                        Else
                            ' Past the last row for MFA: moving to EOF ends printing.
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                        End If
                    End While
                    ' If FSTPRT has become "STOP" by the end of the rows, the form is moved back
                    ' to the top left and resized, the recordsets are closed through CloseRsConn,
                    ' and EXPALL is shown in place of this form. Otherwise a closing rule is drawn
                    ' under the last row, OdrP2 runs, and EndDoc sends the job to the printer.
                    If FSTPRT = "STOP" Then
                        Me.Top = 0
                        Me.Left = 0
                        Me.Height = ScrRate * 6900
                        Me.Width = ScrRate2 * 9600
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        Printer.DrawWidth = 4
                        Printer.Line((FldPnt1), (CY), (FldPnt8), (CY))
                        OdrP2()
                        Printer.EndDoc()
                    End If
                Else
                    ' The print dialog was not confirmed. FSTPRT stays "STOP" and the form is
                    ' moved and resized, but unlike the branch above it is not closed.
                    FSTPRT = "STOP"
                    Me.Top = 0
                    Me.Left = 0
                    Me.Height = ScrRate * 6900
                    Me.Width = ScrRate2 * 9600
                End If
            Else
            End If
        End If
    End Sub
End Class
