' Prints a priced item table from the records in Rs1, sized to fit the page. The first pass walks
' every record at a given font size and measures each column's widest text, lowering the font size
' until the total fits within 11400 units. It then turns those widths into column boundaries
' (FldPnt) and text start points (FldChr). On the first print only, it asks for a printer. The
' second pass recomputes each record's prices and totals and draws the title, header grid and rows
' through SppTitle, SppClmTle and SppFldKind, breaking pages as it goes, then prints a totals
' line. The helpers read form-level state set here (FldPnt/FldChr, CFOR/CFOB/CCIF/SAMT, MTIT, xxi,
' CY, LINH), and the pricing inputs (MINS, MFRT, MCAC, MDCI, MQRAT, MPFT) must be set before the
' call.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leaves through CmdEnd in every case: it exits early with a cancel message if the printer
    ''' dialog is dismissed, and otherwise finishes with EndDoc and a completion message.
    ''' </summary>
    Public Sub SppPrt()
        Dim XFIL As Double
        ' Control names are built by appending the counter, so XFIL = 3 addresses
        ' "Label13"/"Text13", XFIL = 0 gives "Label10" and XFIL = 10 gives "Label110"; the
        ' Label5n/Text5n pairs exist only for 1 to 5.
        For XFIL = 0 To 30
            Me.Controls("Label1" & XFIL).Visible = False
            Me.Controls("Text1" & XFIL).Visible = False
            If XFIL > 0 And XFIL <= 5 Then
                Me.Controls("Label5" & XFIL).Visible = False
                Me.Controls("Text5" & XFIL).Visible = False
            End If
        Next XFIL
        CmdDo.Visible = False
        TOPRINT = "Y"
        '************ DESIGN.LINE ***************
        FONTSZ = 11
        DifLen = 0

        ' Each pass measures everything at FONTSZ; if less than one unit of slack is left, the
        ' font shrinks by one point and the whole recordset is measured again.
        Do While DifLen < 1.0
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Column widths are reset every pass because they are running maxima over all records
            ' at the current font.
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            ' The three price columns are seeded with their heading widths, so a column is never
            ' narrower than its heading; widths are scaled by 15 into the units used for every
            ' printer coordinate below.
            Xsz = g.MeasureString("FOR/NT$", XFont)
            FldLen8 = Xsz.Width * 15
            Xsz = g.MeasureString("FOB/US$", XFont)
            FldLen9 = Xsz.Width * 15
            Xsz = g.MeasureString("CIF/US$", XFont)
            FldLen10 = Xsz.Width * 15
            FldLen11 = 0
            FldLen12 = 0
            FldLen13 = 0
            '********* FLD POSITION NO  ***********
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            '*** SUB-TOTAL FLAG & ACCUMULATOR ******
            TAMT = 0
            TFORA = 0
            TFOBA = 0
            TCIFA = 0
            TCUFT = 0
            PIRECNO = 1
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                ' Per-record price inputs; MMEA only matters in the CIF formulas below.
                MPIC = Rs1.Fields("PICST").Value
                MQUP = Rs1.Fields("QUP").Value
                MMEA = Rs1.Fields("MEA").Value
                ' MDOR prefixes every formatted price, and a value of "*" means the stored QUP is
                ' used as the price instead of a computed one.
                If Not IsDBNull(Rs1.Fields("USD").Value) Then
                    MDOR = Trim(Rs1.Fields("USD").Value)
                Else
                    MDOR = ""
                End If
                ' With MINS and MFRT both zero only FOB prices exist, so CCIF is blank and the CIF
                ' column measures only its heading.
                If MINS = 0 And MFRT = 0 Then
                    CCIF = ""
                    If Trim(MDOR) = "*" Then
                        NFOB = MQUP
                    ElseIf MCAC = "1" Then
                        ' Example: MPIC 100, MQRAT 30, MPFT 10 gives 100/30 = 3.33333 × 1.1 =
                        ' 3.66667; for MCAC "4" the markup divides instead, 3.33333 / 0.9 =
                        ' 3.7037.
                        NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                    ElseIf MCAC = "4" Then
                        NFOB = Math.Round((MPIC / MQRAT) / (1 - (MPFT / 100)), 5)
                    ElseIf MCAC = "3" Then
                        NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                    Else
                        NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                    End If
                    ' MDCI picks the decimal places: "2", "4", "5" or "0", and any other value
                    ' gives 3; e.g. 3.66667 with "2" becomes 3.67 and CFOB becomes MDOR & "3.67".
                    If MDCI = "2" Then
                        NFOB = Math.Round(NFOB, 2)
                        CFOB = MDOR & Format(NFOB, "####0.00")
                    ElseIf MDCI = "4" Then
                        NFOB = Math.Round(NFOB, 4)
                        CFOB = MDOR & Format(NFOB, "####0.0000")
                    ElseIf MDCI = "5" Then
                        NFOB = Math.Round(NFOB, 5)
                        CFOB = MDOR & Format(NFOB, "####0.00000")
                    ElseIf MDCI = "0" Then
                        NFOB = Math.Round(NFOB, 0)
                        CFOB = MDOR & Format(NFOB, "#######0")
                    Else
                        NFOB = Math.Round(NFOB, 3)
                        CFOB = MDOR & Format(NFOB, "####0.000")
                    End If
                    ' The total uses the already rounded unit price, so it agrees with the printed
                    ' unit prices times quantity.
                    TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                    ' With OptPrtKind1 the CST value is shown, marked with "*" when it differs
                    ' from PICST; otherwise PICST is shown with a blank prefix so both forms have
                    ' the same leading width.
                    If OptPrtKind1.Checked = True Then
                        If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                            CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        Else
                            CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        End If
                    Else
                        CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                    End If
                    ' SAMT is the line amount as text with two decimals; only its width is used in
                    ' this pass.
                    SUBA = Rs1.Fields("QTY").Value * NFOB
                    SAMT = Format(SUBA, "#####0.00")
                Else
                    ' CIF unit price: freight (MFRT × MMEA) and MINS are added on top of the base
                    ' price in an order set by MCAC.
                    If Trim(MDOR) = "*" Then
                        MQUP = Rs1.Fields("QUP").Value
                    ElseIf MCAC = "1" Then
                        MQUP = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                    ElseIf MCAC = "4" Then
                        ' Example with MPIC 100, MQRAT 30, MPFT 10, MFRT 0.5, MMEA 2, MINS 0.01:
                        ' (3.33333 + 1) / (1 - 0.1 - 0.01) = 4.86891.
                        MQUP = Math.Round(((MPIC / MQRAT) + MFRT * MMEA) / (1 - (MPFT / 100) - MINS), 5)
                    ElseIf MCAC = "3" Then
                        MQUP = Math.Round((((MPIC / MQRAT) + MFRT * MMEA) * (1 + (MPFT / 100))) * (1 + MINS), 5)
                    Else
                        ' Same inputs under the default branch: (3.66667 + 1) × 1.01 = 4.71333.
                        MQUP = Math.Round((((MPIC / MQRAT) * (1 + (MPFT / 100))) + (MFRT * MMEA)) * (1 + MINS), 5)
                    End If
                    ' CIF rounding follows the same MDCI choices as FOB.
                    If MDCI = "2" Then
                        NCIF = Math.Round(MQUP, 2)
                        CCIF = MDOR & Format(NCIF, "####0.00")
                    ElseIf MDCI = "4" Then
                        NCIF = Math.Round(MQUP, 4)
                        CCIF = MDOR & Format(NCIF, "####0.0000")
                    ElseIf MDCI = "5" Then
                        NCIF = Math.Round(MQUP, 5)
                        CCIF = MDOR & Format(NCIF, "####0.00000")
                    ElseIf MDCI = "0" Then
                        NCIF = Math.Round(MQUP, 0)
                        CCIF = MDOR & Format(NCIF, "#######0")
                    Else
                        NCIF = Math.Round(MQUP, 3)
                        CCIF = MDOR & Format(NCIF, "####0.000")
                    End If
                    TCIFA = TCIFA + (Rs1.Fields("QTY").Value * NCIF)
                    ' In CIF mode the FOB price is still computed so both columns are filled; here
                    ' the FOB figure is always derived from MPIC, and MDOR "*" does not select
                    ' QUP.
                    If MCAC = "1" Then
                        NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                    ElseIf MCAC = "4" Then
                        NFOB = Math.Round((MPIC / MQRAT) / (1 - (MPFT / 100)), 5)
                    ElseIf MCAC = "3" Then
                        NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                    Else
                        NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                    End If
                    If MDCI = "2" Then
                        NFOB = Math.Round(NFOB, 2)
                        CFOB = MDOR & Format(NFOB, "####0.00")
                    ElseIf MDCI = "4" Then
                        NFOB = Math.Round(NFOB, 4)
                        CFOB = MDOR & Format(NFOB, "####0.0000")
                    ElseIf MDCI = "5" Then
                        NFOB = Math.Round(NFOB, 5)
                        CFOB = MDOR & Format(NFOB, "####0.00000")
                    ElseIf MDCI = "0" Then
                        NFOB = Math.Round(NFOB, 0)
                        CFOB = MDOR & Format(NFOB, "#######0")
                    Else
                        NFOB = Math.Round(NFOB, 3)
                        CFOB = MDOR & Format(NFOB, "####0.000")
                    End If
                    TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                    If OptPrtKind1.Checked = True Then
                        If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                            CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        Else
                            CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        End If
                        ' FOR totals add each line rounded to two decimals, e.g. QTY 3 × 1.005
                        ' adds Math.Round(3.015, 2).
                        TFORA = TFORA + (Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, 2))
                    Else
                        CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                        TFORA = TFORA + (Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("PICST").Value, 2))
                    End If
                    ' In CIF mode the line amount is based on the CIF unit price rather than FOB.
                    SUBA = Rs1.Fields("QTY").Value * NCIF
                    SAMT = Format(SUBA, "#####0.00")
                End If
                ' The number column holds CSREC or ITMREC followed by "." depending on OptIndex1.
                If OptIndex1.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont)
                Else
                    Xsz = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont)
                End If
                ' Widths pass through the scratch text boxes as strings and back through CDbl;
                ' each If keeps the largest width seen so far for that column.
                Text61.Text = Xsz.Width * 15
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text) 'LEGNTH OF 'NO.
                Xsz = g.MeasureString(Rs1.Fields("QTY").Value, XFont)
                ' 30 units of padding keep quantities clear of the grid line.
                Text62.Text = (Xsz.Width * 15) + 30
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text) 'LEGNTH OF 'QTY.
                ' The OptNbr options choose the reference-number columns: OptNbr10 shows none,
                ' OptNbr0 to 3 fill only column 3 and hold column 4 at zero, and OptNbr4 to 9 fill
                ' both columns 3 and 4 from two fields.
                If OptNbr10.Checked = True Then
                    FldLen3 = 0
                    FldLen4 = 0
                End If
                If OptNbr0.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'P/INo.
                    FldLen4 = 0
                End If
                If OptNbr1.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'OUR No.
                    FldLen4 = 0
                End If
                If OptNbr2.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'OUR No.
                    FldLen4 = 0
                End If
                If OptNbr3.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'FCTYNBR.
                    FldLen4 = 0
                End If
                If OptNbr4.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'P/INo
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) 'LEGNTH OF 'OUR No.
                End If
                If OptNbr5.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'P/INo
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) 'LEGNTH OF 'OUR No.
                End If
                If OptNbr6.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'P/INo
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) 'LEGNTH OF 'FCTYNBR.
                End If
                If OptNbr7.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'OUR No.
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) 'LEGNTH OF 'OUR No.
                End If
                If OptNbr8.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'OUR No.
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) 'LEGNTH OF 'FCTYNBR.
                End If
                If OptNbr9.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) 'LEGNTH OF 'OUR No.
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) 'LEGNTH OF 'FCTYNBR.
                End If
                ' Format(XFIL, "##") yields "1" to "10", so the fields read are DESP1 to DESP10; a
                ' null field counts as zero width, and the widest line sets the description
                ' column.
                For XFIL = 1 To 10
                    DESVAR1 = "DESP" & Format(XFIL, "##")
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                        Xsz = g.MeasureString(Trim(Rs1.Fields(DESVAR1).Value), XFont)
                        Text65.Text = Xsz.Width * 15
                    Else
                        Text65.Text = 0
                    End If
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Next XFIL
                ' With OptBnd1 the joined BRAND, MODELA, MODELB and YEA text is measured whole and
                ' as two halves. The whole string is used only if it is wider than the current
                ' column but under 240; otherwise the wider half widens the column. For example,
                ' 300 wide with halves of 180 and 150 gives at least 180 and two lines.
                If OptBnd1.Checked = True Then
                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Or Not IsDBNull(Rs1.Fields("MODELA").Value) Then
                        Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value & "") & Trim(Rs1.Fields("MODELA").Value & "") _
                                            & Trim(Rs1.Fields("MODELB").Value & "") & Trim(Rs1.Fields("YEA").Value & ""), XFont)
                        Text65.Text = Xsz.Width * 15
                        Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value & "") & Trim(Rs1.Fields("MODELA").Value & ""), XFont)
                        Text619.Text = Xsz.Width * 15
                        Xsz = g.MeasureString(Trim(Rs1.Fields("MODELB").Value & "") & Trim(Rs1.Fields("YEA").Value & ""), XFont)
                        Text620.Text = Xsz.Width * 15
                    Else
                        Text65.Text = 0
                        Text619.Text = 0
                        Text620.Text = 0
                    End If
                    If CDbl(Text65.Text) > FldLen5 Then
                        If Text65.Text < 240 Then
                            FldLen5 = CDbl(Text65.Text)
                            BndLin = 1
                        Else
                            BndLin = 2
                            If CDbl(Text619.Text) > FldLen5 Then FldLen5 = CDbl(Text619.Text)
                            If CDbl(Text620.Text) > FldLen5 Then FldLen5 = CDbl(Text620.Text)
                        End If
                    End If
                Else
                    ' BndLin set here is replaced in the print pass, which recomputes it per
                    ' record against the final column width.
                    BndLin = 0
                End If
                Xsz = g.MeasureString(Rs1.Fields("FCTY").Value, XFont)
                Text66.Text = Xsz.Width * 15
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text) 'LEGNTH OF 'FCTY.
                ' The quantity/pack pair is measured only when both values are present and
                ' non-zero; e.g. 12 and 0.5 give "12/0.5", plus about 3.33 units of padding
                ' (150/45).
                If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) _
                AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Rs1.Fields("PACK").Value <> 0 Then
                    Xsz = g.MeasureString(Format(Rs1.Fields("QNTY").Value, "#####") & "/" & _
                                        Format(Rs1.Fields("PACK").Value, "#0.0##"), XFont)
                    Text67.Text = (Xsz.Width * 15) + (150 / 45)
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                End If
                ' Price widths are taken from the texts just formatted, so changing a format
                ' string above changes column widths too.
                Xsz = g.MeasureString(CFOR, XFont)
                Text68.Text = (Xsz.Width * 15) + (150 / 45)
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text) 'LEGNTH OF 'FOR.
                Xsz = g.MeasureString(CFOB, XFont)
                Text69.Text = (Xsz.Width * 15) + (150 / 45)
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text) 'LEGNTH OF 'FOB.
                Xsz = g.MeasureString(CCIF, XFont)
                Text610.Text = (Xsz.Width * 15) + (150 / 45)
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text) 'LEGNTH OF 'CIF.
                Xsz = g.MeasureString(SAMT, XFont)
                ' The amount column gets 50 units of padding.
                Text611.Text = (Xsz.Width * 15) + 50
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text) 'LEGNTH OF 'SUB.
                Rs1.MoveNext()
            Loop
            ' Eleven columns make up the row; FldLen12 and FldLen13 are not part of the width.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + _
                       FldLen10 + FldLen11

            ' Slack left out of 11400 after 32 for borders, in units of 15; e.g. TtlWidth 10000
            ' gives (11400 - 10000 - 32) / 15 = 91.2.
            DifLen = (11400 - TtlWidth - 32) / 15
            If DifLen >= 1.0 Then
                ' The slack is shared across 11 columns, or 10 when column 4 is collapsed, then
                ' halved for the space on each side of the text; e.g. 91.2 / 11 / 2 / 15 ≈ 0.276.
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And _
                OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = (DifLen / 11) / 2 / 15
                Else
                    EaMLen = (DifLen / 10) / 2 / 15
                End If
            Else
                ' Shrinking the font narrows every measured width on the next pass until the row
                ' fits.
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' Each column runs from its grid line FldPnt through a text start FldChr (grid + 2 +
        ' EaMLen) to the next grid line (text start + width + EaMLen); e.g. EaMLen 0.3 and FldLen1
        ' 400 give FldChr1 303.3 and FldPnt2 703.6.
        FldPnt1 = 300
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And _
            OptNbr2.Checked = False And OptNbr3.Checked = False Then
            FldPnt3 = FldChr2 + FldLen2 + EaMLen
            FldChr3 = FldPnt3 + 2 + EaMLen
            FldPnt4 = FldChr3 + FldLen3 + EaMLen
            FldChr4 = FldPnt4 + 2 + EaMLen
            FldPnt5 = FldChr4 + FldLen4 + EaMLen
        Else
            ' With at most one number column, FldPnt4 equals FldPnt3 so those grid lines coincide,
            ' and the width of column 3 is placed after FldChr4 instead.
            FldPnt3 = FldChr2 + FldLen2 + EaMLen
            FldChr3 = FldPnt3 + 2 + EaMLen
            FldLen4 = 0
            FldPnt4 = FldPnt3
            FldChr4 = FldPnt4 + 2 + EaMLen
            FldPnt5 = FldChr4 + FldLen3 + EaMLen
        End If
        FldChr5 = FldPnt5 + 2 + EaMLen
        FldPnt6 = FldChr5 + FldLen5 + EaMLen
        FldChr6 = FldPnt6 + 2 + EaMLen
        FldPnt7 = FldChr6 + FldLen6 + EaMLen
        FldChr7 = FldPnt7 + 2 + EaMLen
        FldPnt8 = FldChr7 + FldLen7 + EaMLen
        FldChr8 = FldPnt8 + 2 + EaMLen
        FldPnt9 = FldChr8 + FldLen8 + EaMLen
        FldChr9 = FldPnt9 + 2 + EaMLen
        FldPnt10 = FldChr9 + FldLen9 + EaMLen
        FldChr10 = FldPnt10 + 2 + EaMLen
        FldPnt11 = FldChr10 + FldLen10 + EaMLen
        FldChr11 = FldPnt11 + 2 + EaMLen
        FldPnt12 = FldChr11 + FldLen11 + EaMLen
        ' The printer dialog appears only while FSTPRT is "Y"; any result other than 1
        ' (DialogResult.OK) marks the run as cancelled.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' The chosen printer is made the Windows default through printui, with quotes
                ' removed so the name fits inside the quoted argument; the call waits for
                ' completion before the Printer object is created.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", Replace(ChoPrinter, """", "")), AppWinStyle.MinimizedFocus, True)
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            End If
        End If

        ' On cancel the return button is resized with ScrRate/ScrRate2 and shows a cancellation
        ' message, and the method exits before anything is printed.
        If FSTPRT = "STOP" Then
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = 2500 * ScrRate
            CmdEnd.Left = 2000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 5600 * ScrRate2
            Exit Sub
        End If

        ' Print pass state: CX/CY start at 300/400, PAGEREST is the remaining height, Rect = 1
        ' makes the next record begin with the title and header, and Pag counts pages.
        PAGEHIGH = 14000
        PAGEREST = PAGEHIGH
        CX = 300
        CY = 400
        Rect = 1
        Pag = 1
        TAMT = 0
        TFORA = 0
        TFOBA = 0
        TCIFA = 0
        TCUFT = 0
        Rs1.MoveFirst()
        Do While Rs1.EOF = False
            ' The window title shows the record count and the current position as progress.
            Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料,  目前轉到第  " & Rs1.AbsolutePosition & " 筆 !!"
            ' TtlLin counts the printed lines of a record: one base line plus extra description
            ' lines and brand lines.
            TtlLin = 1 '   EXCEPT DESCRIPTION LINES
            BndLin = 0
            '************* RESET PARAMETERS BEGIN *************
            MPIC = Rs1.Fields("PICST").Value
            MQUP = Rs1.Fields("QUP").Value
            MMEA = Rs1.Fields("MEA").Value
            ' Cubic total is accumulated only in the print pass, as QTY × MEA.
            TCUFT = TCUFT + Rs1.Fields("QTY").Value * MMEA
            If Not IsDBNull(Rs1.Fields("USD").Value) Then
                MDOR = Trim(Rs1.Fields("USD").Value)
            Else
                MDOR = ""
            End If
            ' The price logic repeats the measuring pass so each record's CFOR/CFOB/CCIF/SAMT hold
            ' the same texts that were measured; here TFORA is also accumulated in the FOB-only
            ' mode.
            If MINS = 0 And MFRT = 0 Then
                CCIF = ""
                If MDOR = "*" Then
                    NFOB = MQUP
                ElseIf MCAC = "1" Then
                    NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                ElseIf MCAC = "4" Then
                    NFOB = Math.Round((MPIC / MQRAT) / (1 - (MPFT / 100)), 5)
                ElseIf MCAC = "3" Then
                    NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                Else
                    NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                End If
                If MDCI = "2" Then
                    NFOB = Math.Round(NFOB, 2)
                    CFOB = MDOR & Format(NFOB, "####0.00")
                ElseIf MDCI = "4" Then
                    NFOB = Math.Round(NFOB, 4)
                    CFOB = MDOR & Format(NFOB, "####0.0000")
                ElseIf MDCI = "5" Then
                    NFOB = Math.Round(NFOB, 5)
                    CFOB = MDOR & Format(NFOB, "####0.00000")
                ElseIf MDCI = "0" Then
                    NFOB = Math.Round(NFOB, 0)
                    CFOB = MDOR & Format(NFOB, "#######0")
                Else
                    NFOB = Math.Round(NFOB, 3)
                    CFOB = MDOR & Format(NFOB, "####0.000")
                End If
                TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                If OptPrtKind1.Checked = True Then
                    If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                        CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    Else
                        CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    End If
                    TFORA = TFORA + (Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, 2))
                Else
                    CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                    TFORA = TFORA + (Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("PICST").Value, 2))
                End If
                SUBA = Rs1.Fields("QTY").Value * NFOB
                SAMT = Format(SUBA, "#####0.00")
            Else
                If MDOR = "*" Then
                    MQUP = Rs1.Fields("QUP").Value
                ElseIf MCAC = "1" Then
                    MQUP = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                ElseIf MCAC = "4" Then
                    MQUP = Math.Round(((MPIC / MQRAT) + MFRT * MMEA) / (1 - (MPFT / 100) - MINS), 5)
                ElseIf MCAC = "3" Then
                    MQUP = Math.Round((((MPIC / MQRAT) + MFRT * MMEA) * (1 + (MPFT / 100))) * (1 + MINS), 5)
                Else
                    MQUP = Math.Round((((MPIC / MQRAT) * (1 + (MPFT / 100))) + (MFRT * MMEA)) * (1 + MINS), 5)
                End If
                If MDCI = "2" Then
                    NCIF = Math.Round(MQUP, 2)
                    CCIF = MDOR & Format(NCIF, "####0.00")
                ElseIf MDCI = "4" Then
                    NCIF = Math.Round(MQUP, 4)
                    CCIF = MDOR & Format(NCIF, "####0.0000")
                ElseIf MDCI = "5" Then
                    NCIF = Math.Round(MQUP, 5)
                    CCIF = MDOR & Format(NCIF, "####0.00000")
                ElseIf MDCI = "0" Then
                    NCIF = Math.Round(MQUP, 0)
                    CCIF = MDOR & Format(NCIF, "#######0")
                Else
                    NCIF = Math.Round(MQUP, 3)
                    CCIF = MDOR & Format(NCIF, "####0.000")
                End If
                TCIFA = TCIFA + (Rs1.Fields("QTY").Value * NCIF)
                If MCAC = "1" Then
                    NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                ElseIf MCAC = "4" Then
                    NFOB = Math.Round((MPIC / MQRAT) / (1 - (MPFT / 100)), 5)
                ElseIf MCAC = "3" Then
                    NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                Else
                    NFOB = Math.Round((MPIC / MQRAT) * (1 + (MPFT / 100)), 5)
                End If
                If MDCI = "2" Then
                    NFOB = Math.Round(NFOB, 2)
                    CFOB = MDOR & Format(NFOB, "####0.00")
                ElseIf MDCI = "4" Then
                    NFOB = Math.Round(NFOB, 4)
                    CFOB = MDOR & Format(NFOB, "####0.0000")
                ElseIf MDCI = "5" Then
                    NFOB = Math.Round(NFOB, 5)
                    CFOB = MDOR & Format(NFOB, "####0.00000")
                ElseIf MDCI = "0" Then
                    NFOB = Math.Round(NFOB, 0)
                    CFOB = MDOR & Format(NFOB, "#######0")
                Else
                    NFOB = Math.Round(NFOB, 3)
                    CFOB = MDOR & Format(NFOB, "####0.000")
                End If
                TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                If OptPrtKind1.Checked = True Then
                    If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                        CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    Else
                        CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    End If
                    TFORA = TFORA + (Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, 2))
                Else
                    CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                    TFORA = TFORA + (Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("PICST").Value, 2))
                End If
                SUBA = Rs1.Fields("QTY").Value * NCIF
                SAMT = Format(SUBA, "#####0.00")
            End If
            '************* RESET PARAMETERS E N D *************
            For XFIL = 1 To 10 ' EXCEPT DESCRIPTION LINES
                DESVAR1 = "DESP" & Format(XFIL, "##")
                If XFIL > 1 Then
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" _
                    Then TtlLin = TtlLin + 1
                End If
            Next XFIL
            ' Here the brand text is measured only when BRAND is present, and it takes one line if
            ' narrower than the final description width, otherwise two.
            If OptBnd1.Checked = True Then
                If Not IsDBNull(Rs1.Fields("BRAND").Value) _
                Then
                    Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value & "") _
                                          & Trim(Rs1.Fields("MODELB").Value & "") & Trim(Rs1.Fields("YEA").Value & ""), XFont)
                    Text65.Text = Xsz.Width * 15
                    Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value & ""), XFont)
                    Text619.Text = Xsz.Width * 15
                    Xsz = g.MeasureString(Trim(Rs1.Fields("MODELB").Value & "") & Trim(Rs1.Fields("YEA").Value & ""), XFont)
                    Text620.Text = Xsz.Width * 15
                Else
                    Text65.Text = 0
                    Text619.Text = 0
                    Text620.Text = 0
                End If
                If Text65.Text > 0 Then
                    If CDbl(Text65.Text) < FldLen5 Then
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
            ' Brand lines are added after the description count.
            TtlLin = TtlLin + BndLin
            ' Rect = 1 means the title and column header are drawn before this record; SppTitle
            ' gets MTIT "0" on page 1 and "1" after.
            If Rect = 1 Then '        ********* LINE VERTICAL ****
                ' XFont is set to 15 points to match the Printer font used for the title.
                XFont = New Drawing.Font("TIMES NEW ROMAN", 15)
                Printer.CurrentX = CX
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 15
                Printer.FontBold = True

                If Pag = 1 Then
                    MTIT = "0"
                    SppTitle()
                Else
                    MTIT = "1"
                    SppTitle()
                End If
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 300
                ' Rows are 300 high, and the header box starts 100 below the position the title
                ' leaves.
                LINH = 300
                CY = Printer.CurrentY + 100
                ' Outer box of the header row first, then a separator at each inner grid line;
                ' FldPnt12 is the right edge.
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt12, CY, FldPnt12, CY + LINH)
                Printer.Line(FldPnt1, CY, FldPnt12, CY)
                Printer.Line(FldPnt1, CY + LINH, FldPnt12, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
                Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                SppClmTle()
                MTIT = "1"
                ' In this branch every line of the record is passed to SppFldKind with xxi = 1.
                For XFIL = 1 To TtlLin
                    xxi = 1
                    SppFldKind()
                Next XFIL
                ' Rule under the record's last printed line.
                Printer.Line(FldPnt1, CY, FldPnt12, CY)
                Rs1.MoveNext()
            Else
                ' Later records print line by line, with xxi giving the line index, while PAGEREST
                ' is at least one row height.
                For XFIL = 1 To TtlLin
                    xxi = XFIL
                    If PAGEREST >= LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        LINH = 300
                        MTIT = "1"
                        SppFldKind()

                        Printer.Line(FldPnt1, CY, FldPnt12, CY)
                    Else
                        ' Page break: close the grid, then right-align the page number 300 units
                        ' inside FldPnt12 using its measured width; e.g. text 40 wide gives
                        ' FldPnt12 - 600 - 300.
                        Printer.FontBold = True
                        Printer.Line(FldPnt1, CY, FldPnt12, CY)
                        CY = CY + 10
                        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.CurrentY = CY
                        Printer.FontSize = FONTSZ
                        Printer.FontBold = True
                        Printer.CurrentX = FldPnt12 - (g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15) - 300
                        Printer.Print("PAGE   " & Format(Pag, "####"))
                        Printer.FontBold = False
                        Printer.DrawWidth = 2
                        Pag = Pag + 1
                        Rect = 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH
                        ' After NewPage the title and full header are redrawn, this time with a
                        ' line at FldPnt12 as well, and CY moves below the header.
                        Printer.NewPage()

                        Rect = 1
                        MTIT = "1" ' 當有就重最上

                        SppTitle()

                        PAGTRN = "Y"

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 300
                        LINH = 300
                        CY = Printer.CurrentY + 100
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt12, CY, FldPnt12, CY + LINH)
                        Printer.Line(FldPnt1, CY, FldPnt12, CY)
                        Printer.Line(FldPnt1, CY + LINH, FldPnt12, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
                        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                        Printer.Line(FldPnt12, CY, FldPnt12, CY + LINH)
                        SppClmTle()

                        CY = CY + LINH
                        ' MTIT is "2" only for the line printed right after a page break.
                        MTIT = "2"
                        SppFldKind()

                        Printer.Line(FldPnt1, CY, FldPnt12, CY)
                    End If
                Next XFIL

                ' After a record's lines, a rule runs from FldPnt1 to FldPnt8 one row below CY.
                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                Rs1.MoveNext()
                ' Counters return to the same state the Rect = 1 branch uses for its first line.
                XFIL = 1
                xxi = 1
            End If
        Loop
        ' Closing rule under the last record.
        Printer.Line(FldPnt1, CY, FldPnt12, CY)

        ' The totals line is bold 11 point, starting at x 400 just below the grid.
        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Printer.FontName = "Times New Roman"
        Printer.FontSize = 11
        Printer.FontBold = True
        Printer.CurrentX = 400
        Printer.CurrentY = CY + 50

        Printer.FontName = "Times New Roman"
        Printer.FontSize = 11
        Printer.FontBold = True
        ' The CIF total appears only when MINS or MFRT is non-zero; e.g. TFOBA 1234567.5 prints as
        ' "1,234,567.50".
        If MINS = 0 And MFRT = 0 Then
            Printer.Print("TOTAL:    CUFT: " & Format(TCUFT, "###,###.00") _
                      & "      FOR:  NT$ " & Format(TFORA, "##,###,##0.00") _
                      & "      FOB:  US$ " & Format(TFOBA, "#,###,##0.00"))
        Else
            Printer.Print("TOTAL:    CUFT: " & Format(TCUFT, "###,###.00") _
                      & "      FOR:  NT$ " & Format(TFORA, "##,###,##0.00") _
                      & "      FOB:  US$ " & Format(TFOBA, "#,###,##0.00") _
                      & "      CIF: US$ " & Format(TCIFA, "#,###,##0.00"))
        End If

        ' EndDoc ends the print job; nothing is printed after this.
        Printer.EndDoc()

        ' The return button is shown with a completion message and resized for the screen.
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
