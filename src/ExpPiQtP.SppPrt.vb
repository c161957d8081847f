' Turns the records of Rs1 into a priced, paged Excel sheet in two passes over the same recordset.
' The first pass prices each record and measures every column's text with XFont, keeping the
' widest value per column. If the eleven widths do not fit the 11400 budget, the font shrinks by
' one point and the pass repeats. The spare width is then shared out and converted to Excel column
' widths. The second pass prices each record again, counts its printed lines and hands them to
' SppFldKind, opening pages with SppTitle and SppClmTle and closing full pages with a padded PAGE
' row, before writing the totals row and showing Excel.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each pass rewinds Rs1 itself. MINS, MFRT, MCAC, MDCI, MQRAT and MPFT are read but never
    ''' assigned in this method, so they must hold their values before it is called.
    ''' </summary>
    Sub SppPrt()
        '列印(橫式)
        For xxi = 0 To 30
            ' Names are built by concatenation, so xxi 0 gives Label10 and xxi 30 gives Label130.
            ' Each such name must exist on the form, because the Controls string indexer returns
            ' Nothing for an unknown key and setting Visible on Nothing throws.
            Controls("Label1" & xxi).Visible = False
            Controls("Text1" & xxi).Visible = False
            If xxi > 0 And xxi <= 5 Then
                ' Only indexes 1 to 5 are touched in this group, giving Label51 to Label55 and
                ' Text51 to Text55.
                Controls("Label5" & xxi).Visible = False
                Controls("Text5" & xxi).Visible = False
            End If
        Next xxi
        ' CmdDo stays hidden for the whole run; only CmdEnd is shown again at the end.
        CmdDo.Visible = False
        TOPRINT = "Y"
        FONTSZ = 11
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        ' DifLen starts at 0 so the fitting loop runs at least once, beginning at font size 11.
        DifLen = 0
        Do While DifLen < 1
            ' XFont is rebuilt at the top of each pass so that every measurement in the pass uses
            ' the current FONTSZ. For example, a sheet that first fits at size 9 takes three
            ' passes.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            FldLen1 = 0     '件別
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0     '產地
            FldLen7 = 0
            ' The three price columns start at the width of their header text, so none is narrower
            ' than its heading even when every value is shorter.
            Xsz = g.MeasureString("FOR/NT$", XFont)
            FldLen8 = Xsz.Width * 15 'FOR
            Xsz = g.MeasureString("FOB/US$", XFont)
            FldLen9 = Xsz.Width * 15 'FOB
            Xsz = g.MeasureString("CIF/US$", XFont)
            FldLen10 = Xsz.Width * 15 'CIF
            FldLen11 = 0    '小計
            FldLen12 = 0
            FldLen13 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0        '貨價
            TFORA = 0       '貨價
            TFOBA = 0       '貨價
            TCIFA = 0       '貨價
            TCUFT = 0       '總材積
            PIRECNO = 1     '目前位于第幾筆明細
            ' Each pass reads Rs1 to EOF, so it must be rewound first; the recordset has to allow
            ' moving back to its first record.
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                MPIC = Rs1.Fields("PICST").Value
                MQUP = Rs1.Fields("QUP").Value
                MMEA = Rs1.Fields("MEA").Value
                If Not IsDBNull(Rs1.Fields("USD").Value) Then
                    MDOR = Trim(Rs1.Fields("USD").Value)
                Else
                    MDOR = ""
                End If
                ' When MINS and MFRT are both zero, only a FOB price is made and CCIF is empty, so
                ' the CIF column measures an empty string. Otherwise a CIF price is computed first
                ' and a FOB price alongside it.
                If MINS = 0 And MFRT = 0 Then
                    CCIF = ""
                    ' A USD value of "*" takes the stored QUP unchanged. Otherwise MCAC picks the
                    ' formula: "4" divides by (1 - MPFT/100), and every other value multiplies by
                    ' (1 + MPFT/100). Example: MPIC 100, MQRAT 30 and MPFT 10 give 3.66667 with
                    ' the multiply and 3.7037 with "4".
                    If Trim(MDOR) = "*" Then
                        NFOB = MQUP
                    ElseIf MCAC = "1" Then
                        NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                    ElseIf MCAC = "4" Then
                        NFOB = System.Math.Round(MPIC / MQRAT / (1 - MPFT / 100), 5)
                    ElseIf MCAC = "3" Then
                        NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                    Else
                        NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                    End If
                    ' MDCI sets the decimals for both rounding and the display pattern: "0", "2",
                    ' "4" and "5" as written, and any other value gives 3. The rounded NFOB feeds
                    ' the totals and the line amount, so 3.66667 with MDCI "2" becomes 3.67, and
                    ' CFOB is MDOR followed by 3.67.
                    If MDCI = "2" Then
                        NFOB = System.Math.Round(NFOB, 2)
                        CFOB = MDOR & Format(NFOB, "####0.00")
                    ElseIf MDCI = "4" Then
                        NFOB = System.Math.Round(NFOB, 4)
                        CFOB = MDOR & Format(NFOB, "####0.0000")
                    ElseIf MDCI = "5" Then
                        NFOB = System.Math.Round(NFOB, 5)
                        CFOB = MDOR & Format(NFOB, "####0.00000")
                    ElseIf MDCI = "0" Then
                        NFOB = System.Math.Round(NFOB, 0)
                        CFOB = MDOR & Format(NFOB, "#######0")
                    Else
                        NFOB = System.Math.Round(NFOB, 3)
                        CFOB = MDOR & Format(NFOB, "####0.000")
                    End If
                    ' Totals built during measuring are thrown away, because they are zeroed again
                    ' before the output pass.
                    TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                    ' With OptPrtKind1 checked, the FOR column shows CST, flagged with a leading
                    ' "*" when it differs from PICST. Otherwise it shows PICST after a space, so
                    ' both forms carry a one-character prefix.
                    If OptPrtKind1.Checked = True Then
                        If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                            CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        Else
                            CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        End If
                    Else
                        CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                    End If
                    ' The line amount here uses the FOB price: QTY 200 at 3.67 formats as 734.00.
                    SUBA = Rs1.Fields("QTY").Value * NFOB
                    SAMT = Format(SUBA, "#####0.00")
                Else
                    ' For the CIF price, MCAC decides how freight MFRT*MMEA and MINS enter. "1"
                    ' ignores both, and "4" adds freight and divides by (1 - MPFT/100 - MINS). "3"
                    ' adds freight and then multiplies by both markups, while any other value
                    ' applies the profit markup before adding freight and then multiplies by (1 +
                    ' MINS). Example with MCAC "3", MPIC 100, MQRAT 30, MPFT 10, MFRT 2, MMEA 0.5
                    ' and MINS 0.01: (3.33333 + 1) × 1.1 × 1.01 = 4.81433.
                    If Trim(MDOR) = "*" Then
                        MQUP = Rs1.Fields("QUP").Value
                    ElseIf MCAC = "1" Then
                        MQUP = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                    ElseIf MCAC = "4" Then
                        MQUP = System.Math.Round((MPIC / MQRAT + MFRT * MMEA) / (1 - MPFT / 100 - MINS), 5)
                    ElseIf MCAC = "3" Then
                        MQUP = System.Math.Round((MPIC / MQRAT + MFRT * MMEA) * (1 + MPFT / 100) * (1 + MINS), 5)
                    Else
                        MQUP = System.Math.Round((MPIC / MQRAT * (1 + MPFT / 100) + MFRT * MMEA) * (1 + MINS), 5)
                    End If
                    If MDCI = "2" Then
                        NCIF = System.Math.Round(MQUP, 2)
                        CCIF = MDOR & Format(NCIF, "####0.00")
                    ElseIf MDCI = "4" Then
                        NCIF = System.Math.Round(MQUP, 4)
                        CCIF = MDOR & Format(NCIF, "####0.0000")
                    ElseIf MDCI = "5" Then
                        NCIF = System.Math.Round(MQUP, 5)
                        CCIF = MDOR & Format(NCIF, "####0.00000")
                    ElseIf MDCI = "0" Then
                        NCIF = System.Math.Round(MQUP, 0)
                        CCIF = MDOR & Format(NCIF, "#######0")
                    Else
                        NCIF = System.Math.Round(MQUP, 3)
                        CCIF = MDOR & Format(NCIF, "####0.000")
                    End If
                    TCIFA = TCIFA + (Rs1.Fields("QTY").Value * NCIF)
                    ' This FOB price always comes from MPIC by the MCAC rules; a "*" in USD does
                    ' not swap in QUP here as it does for the CIF price.
                    If MCAC = "1" Then
                        NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                    ElseIf MCAC = "4" Then
                        NFOB = System.Math.Round(MPIC / MQRAT / (1 - MPFT / 100), 5)
                    ElseIf MCAC = "3" Then
                        NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                    Else
                        NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                    End If
                    If MDCI = "2" Then
                        NFOB = System.Math.Round(NFOB, 2)
                        CFOB = MDOR & Format(NFOB, "####0.00")
                    ElseIf MDCI = "4" Then
                        NFOB = System.Math.Round(NFOB, 4)
                        CFOB = MDOR & Format(NFOB, "####0.0000")
                    ElseIf MDCI = "5" Then
                        NFOB = System.Math.Round(NFOB, 5)
                        CFOB = MDOR & Format(NFOB, "####0.00000")
                    ElseIf MDCI = "0" Then
                        NFOB = System.Math.Round(NFOB, 0)
                        CFOB = MDOR & Format(NFOB, "#######0")
                    Else
                        NFOB = System.Math.Round(NFOB, 3)
                        CFOB = MDOR & Format(NFOB, "####0.000")
                    End If
                    TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                    If OptPrtKind1.Checked = True Then
                        If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                            CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        Else
                            CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                        End If
                        '輸出價格
                        TFORA = TFORA + System.Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, 2)
                    Else
                        CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                        TFORA = TFORA + System.Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("PICST").Value, 2)
                    End If
                    ' In this branch the line amount uses the CIF price NCIF, not NFOB.
                    SUBA = Rs1.Fields("QTY").Value * NCIF
                    SAMT = Format(SUBA, "#####0.00")
                End If
                '計算各項目合理長度
                If OptIndex1.Checked = True Then
                    '取項次項目
                    Xsz = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont)
                    ' The item number is measured with a trailing dot, from CSREC when OptIndex1
                    ' is checked and from ITMREC otherwise.
                    Text61.Text = Xsz.Width * 15
                Else
                    '取項次項目
                    Xsz = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont)
                    Text61.Text = Xsz.Width * 15
                End If
                ' Each width passes through a Text6x box as text and back through CDbl. Each
                ' FldLen keeps the largest value seen, so after the loop it holds the widest value
                ' of its column in this font.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                Xsz = g.MeasureString(Rs1.Fields("QTY").Value, XFont)
                ' Number columns get 4/1.2, about 3.33, added as padding on top of the scaled
                ' width.
                Text62.Text = Xsz.Width * 15 + 4 / 1.2
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                ' The OptNbr choices decide the number columns. 10 uses none, and 0 to 3 fill only
                ' FldLen3 with FldLen4 kept at 0. 4 to 9 fill both FldLen3 and FldLen4 from a pair
                ' of PINBR, NBR, OURNBR and FCTYNBR.
                If OptNbr10.Checked = True Then
                    FldLen3 = 0
                    FldLen4 = 0
                End If
                If OptNbr0.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    FldLen4 = 0
                End If
                If OptNbr1.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    FldLen4 = 0
                End If
                If OptNbr2.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    FldLen4 = 0
                End If
                If OptNbr3.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    FldLen4 = 0
                End If
                If OptNbr4.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                End If
                If OptNbr5.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                End If
                If OptNbr6.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                End If
                If OptNbr7.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                End If
                If OptNbr8.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                End If
                If OptNbr9.Checked = True Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text64.Text = Xsz.Width * 15
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                End If
                For xx = 1 To 10
                    ' Format(xx, "##") yields 1 to 10, so the fields read are DESP1 to DESP10. A
                    ' null field counts as width 0, and the widest line sets FldLen5.
                    DESVAR1 = "DESP" & Format(xx, "##")
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                        Xsz = g.MeasureString(Trim(Rs1.Fields(DESVAR1).Value), XFont)
                        Text65.Text = Xsz.Width * 15
                    Else
                        Text65.Text = 0
                    End If
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Next xx
                ' With OptBnd1 checked, the BRAND, MODELA, MODELB and YEA text is measured whole
                ' and as two halves. This only matters when the whole width exceeds the current
                ' FldLen5. A whole under 240 widens the column to itself; a wider one plans two
                ' lines and widens only to the larger half. Example: FldLen5 150, whole 300,
                ' halves 170 and 130 gives 170.
                If OptBnd1.Checked = True Then
                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Or Not IsDBNull(Rs1.Fields("MODELA").Value) Then
                        Xsz = g.MeasureString(Trim(Convert.ToString(Rs1.Fields("BRAND").Value)) & Trim(Convert.ToString(Rs1.Fields("MODELA").Value)) & Trim(Convert.ToString(Rs1.Fields("MODELB").Value)) & Trim(Convert.ToString(Rs1.Fields("YEA").Value)), XFont)
                        Text65.Text = Xsz.Width * 15
                        Xsz = g.MeasureString(Trim(Convert.ToString(Rs1.Fields("BRAND").Value)) & Trim(Convert.ToString(Rs1.Fields("MODELA").Value)), XFont)
                        Text619.Text = Xsz.Width * 15
                        Xsz = g.MeasureString(Trim(Convert.ToString(Rs1.Fields("MODELB").Value)) & Trim(Convert.ToString(Rs1.Fields("YEA").Value)), XFont)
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
                    BndLin = 0
                End If
                Xsz = g.MeasureString(Rs1.Fields("FCTY").Value, XFont)
                Text66.Text = Xsz.Width * 15
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                ' The quantity/pack column is measured only when QNTY and PACK are both present
                ' and nonzero. AndAlso stops at the first failing test, so a null is never
                ' compared with 0. QNTY 12 and PACK 2.5 measure as 12/2.5. If no record qualifies,
                ' FldLen7 stays 0.
                If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso _
                   Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso _
                               Rs1.Fields("QNTY").Value <> 0 AndAlso _
                                Rs1.Fields("PACK").Value <> 0 Then
                    Xsz = g.MeasureString(Format(Rs1.Fields("QNTY").Value, "#####") & "/" & _
                                 Format(Rs1.Fields("PACK").Value, "#0.0##"), XFont)
                    Text67.Text = Xsz.Width * 15 + 4 / 1.2
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                End If
                ' The price strings from the pricing step are measured here, so the widths follow
                ' the prefix and decimals chosen by OptPrtKind1, MDOR and MDCI.
                Xsz = g.MeasureString(CFOR, XFont)
                Text68.Text = Xsz.Width * 15 + 4 / 1.2
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                Xsz = g.MeasureString(CFOB, XFont)
                Text69.Text = Xsz.Width * 15 + 4 / 1.2
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Xsz = g.MeasureString(CCIF, XFont)
                Text610.Text = Xsz.Width * 15 + 4 / 1.2
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                '小計
                Xsz = g.MeasureString(SAMT, XFont)
                Text611.Text = Xsz.Width * 15
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
                Rs1.MoveNext()
            Loop
            '巳決定各要素長度
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + _
                       FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + _
                       FldLen11
            ' The spare width is left over from 11400 after the columns and a 32 reserve. Example:
            ' a 9000 total gives (11400 - 9000 - 32) / 15 = 157.87, and a value below 1 shrinks
            ' the font instead.
            DifLen = (11400 - TtlWidth - 32) / 15
            ' EaMLen is each column's share of DifLen: divided by 10 when one of OptNbr4 to
            ' OptNbr9 is chosen and by 11 otherwise, then halved and divided by 15. Example:
            ' DifLen 157.87 with OptNbr4 gives 157.87 / 10 / 2 / 15 ≈ 0.526.
            If DifLen >= 1 Then
                If OptNbr10.Checked = False And OptNbr0.Checked = False And _
                   OptNbr1.Checked = False And OptNbr2.Checked = False And _
                   OptNbr3.Checked = False Then
                    EaMLen = DifLen / 10 / 2 / 15
                Else
                    EaMLen = DifLen / 11 / 2 / 15
                End If
            Else
                ' The loop condition then repeats the whole measuring pass at the smaller size.
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' Every width is divided by the same 129.17118 to get an Excel ColumnWidth. Columns A to E
        ' get the full EaMLen and F to K half of it. Example: FldLen1 300 with EaMLen 0.526 gives
        ' 300.526 / 129.17118 ≈ 2.33.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        FldChr3 = (FldLen3 + EaMLen) / 129.17118
        ' Column D holds only the second number used by OptNbr4 to OptNbr9; for every other choice
        ' its width is 0.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And _
           OptNbr1.Checked = False And OptNbr2.Checked = False And _
           OptNbr3.Checked = False Then
            FldChr4 = (FldLen4 + EaMLen) / 129.17118
        Else
            FldChr4 = 0
        End If
        FldChr5 = (FldLen5 + EaMLen) / 129.17118
        FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
        FldChr7 = (FldLen7 + EaMLen / 2) / 129.17118
        FldChr8 = (FldLen8 + EaMLen / 2) / 129.17118
        FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
        FldChr10 = (FldLen10 + EaMLen / 2) / 129.17118
        FldChr11 = (FldLen11 + EaMLen / 2) / 129.17118
        '開始列印Excel內容
        PAGEHIGH = 805
        LINH = 16.5
        PAGEREST = PAGEHIGH
        ' A new Excel instance and workbook are made through Interop. All output goes to the first
        ' worksheet, whose columns A to K take the eleven widths in order.
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)    '設定第一個SHEET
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
        ' Rect = 1 makes the first record open with the title and column headings, and Pag numbers
        ' pages from 1.
        Rect = 1
        Pag = 1
        ' Totals restart because the measuring passes already added to them; only this pass's
        ' amounts reach the totals row.
        TAMT = 0        '貨價
        TFORA = 0       '貨價
        TFOBA = 0       '貨價
        TCIFA = 0       '貨價
        TCUFT = 0       '總材積
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Shows progress in the form caption from RecordCount and AbsolutePosition.
            Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料,  目前轉到第  " & Rs1.AbsolutePosition & " 筆 !!"
            ' TtlLin counts the lines this record prints: one to start, one for each non-empty
            ' DESP2 to DESP10, plus BndLin for the brand text.
            TtlLin = 1
            BndLin = 0
            MPIC = Rs1.Fields("PICST").Value
            MQUP = Rs1.Fields("QUP").Value
            MMEA = Rs1.Fields("MEA").Value
            ' Volume is summed only in this pass, as QTY times MEA.
            TCUFT = TCUFT + (Rs1.Fields("QTY").Value * MMEA)
            If Not IsDBNull(Rs1.Fields("USD").Value) Then
                MDOR = Trim(Rs1.Fields("USD").Value)
            Else
                MDOR = ""
            End If
            ' Pricing repeats the measuring pass, except that TFORA is also summed in the FOB-only
            ' case, so the printed prices match the widths measured for them.
            If MINS = 0 And MFRT = 0 Then
                CCIF = ""
                If MDOR = "*" Then
                    NFOB = MQUP
                ElseIf MCAC = "1" Then
                    NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                ElseIf MCAC = "4" Then
                    NFOB = System.Math.Round(MPIC / MQRAT / (1 - MPFT / 100), 5)
                ElseIf MCAC = "3" Then
                    NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                Else
                    NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                End If
                If MDCI = "2" Then
                    NFOB = System.Math.Round(NFOB, 2)
                    CFOB = MDOR & Format(NFOB, "####0.00")
                ElseIf MDCI = "4" Then
                    NFOB = System.Math.Round(NFOB, 4)
                    CFOB = MDOR & Format(NFOB, "####0.0000")
                ElseIf MDCI = "5" Then
                    NFOB = System.Math.Round(NFOB, 5)
                    CFOB = MDOR & Format(NFOB, "####0.00000")
                ElseIf MDCI = "0" Then
                    NFOB = System.Math.Round(NFOB, 0)
                    CFOB = MDOR & Format(NFOB, "#######0")
                Else
                    NFOB = System.Math.Round(NFOB, 3)
                    CFOB = MDOR & Format(NFOB, "####0.000")
                End If
                TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                If OptPrtKind1.Checked = True Then
                    If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                        CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    Else
                        CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    End If
                    '輸出價格
                    TFORA = TFORA + System.Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, 2)
                Else
                    CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                    TFORA = TFORA + System.Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("PICST").Value, 2)
                End If
                SUBA = Rs1.Fields("QTY").Value * NFOB
                SAMT = Format(SUBA, "#####0.00")
            Else
                If MDOR = "*" Then
                    MQUP = Rs1.Fields("QUP").Value
                ElseIf MCAC = "1" Then
                    MQUP = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                ElseIf MCAC = "4" Then
                    MQUP = System.Math.Round((MPIC / MQRAT + MFRT * MMEA) / (1 - MPFT / 100 - MINS), 5)
                ElseIf MCAC = "3" Then
                    MQUP = System.Math.Round((MPIC / MQRAT + MFRT * MMEA) * (1 + MPFT / 100) * (1 + MINS), 5)
                Else
                    MQUP = System.Math.Round((MPIC / MQRAT * (1 + MPFT / 100) + MFRT * MMEA) * (1 + MINS), 5)
                End If
                If MDCI = "2" Then
                    NCIF = System.Math.Round(MQUP, 2)
                    CCIF = MDOR & Format(NCIF, "####0.00")
                ElseIf MDCI = "4" Then
                    NCIF = System.Math.Round(MQUP, 4)
                    CCIF = MDOR & Format(NCIF, "####0.0000")
                ElseIf MDCI = "5" Then
                    NCIF = System.Math.Round(MQUP, 5)
                    CCIF = MDOR & Format(NCIF, "####0.00000")
                ElseIf MDCI = "0" Then
                    NCIF = System.Math.Round(MQUP, 0)
                    CCIF = MDOR & Format(NCIF, "#######0")
                Else
                    NCIF = System.Math.Round(MQUP, 3)
                    CCIF = MDOR & Format(NCIF, "####0.000")
                End If
                TCIFA = TCIFA + (Rs1.Fields("QTY").Value * NCIF)
                If MCAC = "1" Then
                    NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                ElseIf MCAC = "4" Then
                    NFOB = System.Math.Round(MPIC / MQRAT / (1 - MPFT / 100), 5)
                ElseIf MCAC = "3" Then
                    NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                Else
                    NFOB = System.Math.Round(MPIC / MQRAT * (1 + MPFT / 100), 5)
                End If
                If MDCI = "2" Then
                    NFOB = System.Math.Round(NFOB, 2)
                    CFOB = MDOR & Format(NFOB, "####0.00")
                ElseIf MDCI = "4" Then
                    NFOB = System.Math.Round(NFOB, 4)
                    CFOB = MDOR & Format(NFOB, "####0.0000")
                ElseIf MDCI = "5" Then
                    NFOB = System.Math.Round(NFOB, 5)
                    CFOB = MDOR & Format(NFOB, "####0.00000")
                ElseIf MDCI = "0" Then
                    NFOB = System.Math.Round(NFOB, 0)
                    CFOB = MDOR & Format(NFOB, "#######0")
                Else
                    NFOB = System.Math.Round(NFOB, 3)
                    CFOB = MDOR & Format(NFOB, "####0.000")
                End If
                TFOBA = TFOBA + (Rs1.Fields("QTY").Value * NFOB)
                If OptPrtKind1.Checked = True Then
                    If Rs1.Fields("PICST").Value = Rs1.Fields("CST").Value Then
                        CFOR = " " & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    Else
                        CFOR = "*" & Format(Rs1.Fields("CST").Value, "#####0.00#")
                    End If
                    '輸出價格
                    TFORA = TFORA + System.Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, 2)
                Else
                    CFOR = " " & Format(Rs1.Fields("PICST").Value, "#####0.00#")
                    TFORA = TFORA + System.Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("PICST").Value, 2)
                End If
                SUBA = Rs1.Fields("QTY").Value * NCIF
                SAMT = Format(SUBA, "#####0.00")
            End If
            For xx = 1 To 10
                DESVAR1 = "DESP" & Format(xx, "##")
                ' DESP1 is covered by the starting line, so only DESP2 onward can add lines, and
                ' null or blank ones add none. With DESP1 to DESP3 filled and the rest null,
                ' TtlLin is 3.
                If xx > 1 Then
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso _
                       Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        TtlLin = TtlLin + 1
                    End If
                End If
            Next xx
            ' The brand text takes one line when its whole width is narrower than the final
            ' FldLen5 and two otherwise. It takes none when BRAND is null or OptBnd1 is unchecked.
            If OptBnd1.Checked = True Then
                If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                    Xsz = g.MeasureString(Trim(Convert.ToString(Rs1.Fields("BRAND").Value)) & Trim(Convert.ToString(Rs1.Fields("MODELA").Value)) & Trim(Convert.ToString(Rs1.Fields("MODELB").Value)) & Trim(Convert.ToString(Rs1.Fields("YEA").Value)), XFont)
                    Text65.Text = Xsz.Width * 15
                    Xsz = g.MeasureString(Trim(Convert.ToString(Rs1.Fields("BRAND").Value)) & Trim(Convert.ToString(Rs1.Fields("MODELA").Value)), XFont)
                    Text619.Text = Xsz.Width * 15
                    Xsz = g.MeasureString(Trim(Convert.ToString(Rs1.Fields("MODELB").Value)) & Trim(Convert.ToString(Rs1.Fields("YEA").Value)), XFont)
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
            TtlLin = TtlLin + BndLin
            ' While Rect is 1, the record starts with SppTitle and SppClmTle, and MTIT is "0" only
            ' for page 1's title. SppFldKind then runs once per counted line, with no room check
            ' for these lines.
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "0"
                    SppTitle()
                Else
                    MTIT = "1"
                    SppTitle()
                End If
                SppClmTle() '列印欄位抬頭
                MTIT = "1"
                For xxi = 1 To TtlLin
                    SppFldKind()
                Next xxi
                ' The cursor advances only after every line of the record has been handed to
                ' SppFldKind.
                Rs1.MoveNext()
            Else
                For xxi = 1 To TtlLin
                    ' Each line is checked against the room left: if PAGEREST still holds a full
                    ' LINH the line is written, otherwise the page is closed first.
                    If PAGEREST >= LINH Then
                        LINH = 16.5
                        MTIT = "1"
                        SppFldKind()
                    Else
                        ' To close a page, a negative remainder is clamped to 0, and a row merged
                        ' across A to J gets height LINH plus the remainder, so the PAGE n row
                        ' fills the rest of the page. Example: 10 left gives a 26.5 row. The count
                        ' then advances, PAGEREST resets to PAGEHIGH, and the title, headings and
                        ' pending line open the new page.
                        Rect = 1
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        PAGEREST = PAGEHIGH
                        MTIT = "1"
                        SppTitle()
                        PAGTRN = "Y"
                        SppClmTle() '列印欄位抬頭
                        MTIT = "1"
                        SppFldKind()
                    End If
                Next xxi
                Rs1.MoveNext()
            End If
        Loop
        ' One row is skipped and its height deducted before the totals row, which is merged across
        ' all eleven columns A to K.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - LINH
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).RowHeight = LINH
        ' The CIF total appears only when MINS or MFRT is nonzero, the same test that decided
        ' whether each record got a CIF price.
        If MINS = 0 And MFRT = 0 Then
            oXL.Range(Range1).Value = "TOTAL:    CUFT: " & Format(TCUFT, "###,###.00") & _
            "      FOR:  NT$ " & Format(TFORA, "##,###,##0.00") & _
            "      FOB:  US$ " & Format(TFOBA, "#,###,##0.00")
        Else
            oXL.Range(Range1).Value = "TOTAL:    CUFT: " & Format(TCUFT, "###,###.00") & _
            "      FOR:  NT$ " & Format(TFORA, "##,###,##0.00") & _
            "      FOB:  US$ " & Format(TFOBA, "#,###,##0.00") & _
            "      CIF: US$ " & Format(TCIFA, "#,###,##0.00")
        End If
        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' Sets A4 paper and margins in points, with a wide left margin and almost no right margin.
        oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        oSheet.DisplayPageBreaks = True
        oSheet.PageSetup.LeftMargin = 40
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2
        ' Excel is left open and visible for the user, and CmdEnd becomes the way on. Its top and
        ' height are scaled by ScrRate, and its left and width by ScrRate2.
        XlsOpen = "Y"
        oXL.Visible = True
        oXL.UserControl = True
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
