' When SORM is "2" or not, the current row of Rs5 is loaded into the form. Check number, amount,
' bank and account for two payments, plus the invoice number, go into editable boxes Text1(0–8),
' and their loaded values are kept in the O* variables. Amount fields are formatted into the M*
' strings, and the payable total MBEPAY is computed and clamped at zero. The Label1/Text1 controls
' are then laid out as an entry block and a two-column summary. Rs5 must already be on a row, and
' ScrRate/ScrRate2, AA, TXJN, SOMP and SORM must be set before the call.
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ADODB
Imports ADOX
Imports JRO
Imports Microsoft.Office.Interop
Partial Public Class ExpAcntToExcelRt
    Inherits Form

    ''' <summary>
    ''' Both branches fill the same controls, so a field added to one branch usually needs adding to
    ''' the other. Most amount strings use "###,###,##0.0": 1234567.89 becomes "1,234,567.9" and 0
    ''' becomes "0.0".
    ''' </summary>
    Public Sub List2ClickDbclick()
        ' Cleared first so it never carries a total from a previously selected row. Each branch
        ' sets it again once MBEPAY is known.
        TBEPAY = 0
        ' Only this branch copies CODE, PINUMBER and PKNO into ACFA, PKPI and PKBT. It also writes
        ' defaults back into Rs5: 0 for empty amounts and 100 for UNPCNT. Those writes let the
        ' formulas below read the fields directly without null checks.
        If Trim(SORM) = "2" Then
            ACFA = Rs5.Fields("CODE").Value
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            ' Each check field follows the same pattern. A null shows as an empty box, and its O*
            ' copy becomes "" for text or 0 for amounts. OCHKA is therefore numeric 0 while the
            ' box itself is blank.
            If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                Text1(0).Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text1(0).Text = ""
                OCHKN = ""
            End If
            ' MaxLength does two jobs: it limits what the user can type and, in the layout loop,
            ' it sets the box width. The 14 here matches the hint "最多 14 碼" placed in Text1(20).
            Text1(0).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                Text1(1).Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text1(1).Text = ""
                OCHKA = 0
            End If
            Text1(1).MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                Text1(2).Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text1(2).Text = ""
                OCHKB = ""
            End If
            Text1(2).MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                Text1(3).Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text1(3).Text = ""
                OCHKC = ""
            End If
            Text1(3).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                Text1(4).Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text1(4).Text = ""
                OCHKN2 = ""
            End If
            Text1(4).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                Text1(5).Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text1(5).Text = ""
                OCHKA2 = 0
            End If
            Text1(5).MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                Text1(6).Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text1(6).Text = ""
                OCHKB2 = ""
            End If
            Text1(6).MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                Text1(7).Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text1(7).Text = ""
                OCHKC2 = ""
            End If
            Text1(7).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                Text1(8).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 15
            ' AndAlso tests for DBNull before the <> 0 comparison, which would otherwise be made
            ' against a null. A stored 0 also goes to Else and is rewritten as 0, which leaves it
            ' unchanged.
            If Not IsDBNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
            Else
                MPSHA = Format(0, "###,###,##0.0")
                Rs5.Fields("PSHAMT").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
            Else
                MPPAY = Format(0, "###,###,##0.0")
                Rs5.Fields("PPAIDAMT").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                ' The "#0.0#" format gives 5 → "5.0%" and 12.345 → "12.35%". For an empty or zero
                ' discount MDNT is "", so label 10 reads "- 折扣:  " with no percentage.
                MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
            Else
                MDNT = ""
                Rs5.Fields("DSCNT").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
            Else
                MDNTA = Format(0, "###,###,##0.0")
                Rs5.Fields("PDCNTAMT").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("ADVREST").Value) AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
            Else
                MADVR = Format(0, "###,###,##0.0")
                Rs5.Fields("ADVREST").Value = 0
            End If
            ' These remark texts become the captions of labels 13 to 16, naming each deduction and
            ' allowance row.
            If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                MINRA = Rs5.Fields("INARMK").Value
            Else
                MINRA = ""
            End If
            If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                MINRB = Rs5.Fields("INBRMK").Value
            Else
                MINRB = ""
            End If
            If Not IsDBNull(Rs5.Fields("OTINA").Value) AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
            Else
                MINAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINA").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("OTINB").Value) AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
            Else
                MINAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINB").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                MOURA = Rs5.Fields("OUTARMK").Value
            Else
                MOURA = ""
            End If
            If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                MOURB = Rs5.Fields("OUTBRMK").Value
            Else
                MOURB = ""
            End If
            If Not IsDBNull(Rs5.Fields("OTOUTA").Value) AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
            Else
                MOUAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTA").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("OTOUTB").Value) AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
            Else
                MOUAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTB").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
            Else
                MINVNEA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNNETAMT").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
            Else
                MINVTXA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNTAXAMT").Value = 0
            End If
            ' An empty or zero UNPCNT is shown and stored as 100, so label 11 reads "+ 應稅 100.0%
            ' :".
            If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
            Else
                EUNIP = Format(100, "###,###,##0.0")
                Rs5.Fields("UNPCNT").Value = 100
            End If
            ' ADVUSED has no box of its own, but it is subtracted in MBEPAY, so a null must become
            ' 0 before the arithmetic.
            If IsDBNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
            If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0
            ' TXJN is trimmed and compared in both cases. "Y" leaves UNTAXAMT out of both totals;
            ' any other value adds it. The same test later picks the text for Text1(29).
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                ' As in the other branch, PPAIDAMT is subtracted. Example: PSHAMT 1000, PDCNTAMT 50,
                ' ADVREST 100, ADVUSED 0, PPAIDAMT 0, OTINA 20, OTINB 0, OTOUTA 10, OTOUTB 0
                ' gives 1000-50-100-0-0-20-0+10+0 = 840.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                ' BRDPAY is the same sum without advances and received payments. With the numbers
                ' in the comment above, 1000-50-20+10 = 940.
                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            Else
                ' With the same example figures plus UNTAXAMT 50, MBEPAY =
                ' 1000-50+50-100-0-0-20-0+10+0 = 890 and BRDPAY = 990.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            End If
            ' Negative results become 0: a computed -30 shows as "0.0". BRDPAY is not clamped.
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else
                MBEPAY = 0
            End If
            TBEPAY = MBEPAY
            ' This formatted total is what Text1(18) shows beside "= 應付總額".
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        Else
            ' This branch reads null amount fields as 0 and writes no defaults back.
            ' It also leaves EUNIP unassigned, so label 11 shows whatever EUNIP already holds.
            If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                Text1(0).Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text1(0).Text = ""
                OCHKN = ""
            End If
            Text1(0).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                Text1(1).Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text1(1).Text = ""
                OCHKA = 0
            End If
            Text1(1).MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                Text1(2).Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text1(2).Text = ""
                OCHKB = ""
            End If
            Text1(2).MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                Text1(3).Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text1(3).Text = ""
                OCHKC = ""
            End If
            Text1(3).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                Text1(4).Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text1(4).Text = ""
                OCHKN2 = ""
            End If
            Text1(4).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                Text1(5).Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text1(5).Text = ""
                OCHKA2 = 0
            End If
            Text1(5).MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                Text1(6).Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text1(6).Text = ""
                OCHKB2 = ""
            End If
            Text1(6).MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                Text1(7).Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text1(7).Text = ""
                OCHKC2 = ""
            End If
            Text1(7).MaxLength = 14
            If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                Text1(8).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 15
            ' Each amount is kept twice: as a number in an N* variable and as formatted text in an
            ' M* variable. ACFA, PKPI and PKBT are not touched here, so they keep whatever values
            ' they already had.
            NPSHA = NzAmt(Rs5.Fields("PSHAMT").Value)
            MPSHA = Format(NPSHA, "###,###,##0.0")
            NPPAY = NzAmt(Rs5.Fields("PPAIDAMT").Value)
            MPPAY = Format(NPPAY, "###,###,##0.0")
            ' The discount percent is always blank in this branch, so label 10 has no percentage.
            MDNT = ""
            NDNTA = NzAmt(Rs5.Fields("PDCNTAMT").Value)
            MDNTA = Format(NDNTA, "###,###,##0.0")
            NADVR = NzAmt(Rs5.Fields("ADVREST").Value)
            MADVR = Format(NADVR, "###,###,##0.0")
            ' Fixed captions replace the INARMK/INBRMK/OUTARMK/OUTBRMK remarks that the other
            ' branch reads. They feed labels 13 to 16.
            MINRA = "扣除額 1"
            MINRB = "扣除額 2"
            NINAA = NzAmt(Rs5.Fields("OTINA").Value)
            MINAA = Format(NINAA, "###,###,##0.0")
            NINAB = NzAmt(Rs5.Fields("OTINB").Value)
            MINAB = Format(NINAB, "###,###,##0.0")
            MOURA = "補貼額 1"
            MOURB = "補貼額 2"
            NOUAA = NzAmt(Rs5.Fields("OTOUTA").Value)
            MOUAA = Format(NOUAA, "###,###,##0.0")
            NOUAB = NzAmt(Rs5.Fields("OTOUTB").Value)
            MOUAB = Format(NOUAB, "###,###,##0.0")
            NINVNEA = NzAmt(Rs5.Fields("UNNETAMT").Value)
            MINVNEA = Format(NINVNEA, "###,###,##0.0")
            NINVTXA = NzAmt(Rs5.Fields("UNTAXAMT").Value)
            MINVTXA = Format(NINVTXA, "###,###,##0.0")
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                ' Payments already received (PPAIDAMT) are subtracted here too, along with the same
                ' terms as the other branch.
                MBEPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) - NzAmt(Rs5.Fields("ADVREST").Value) - NzAmt(Rs5.Fields("ADVUSED").Value) - NzAmt(Rs5.Fields("PPAIDAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                BRDPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
            Else
                ' Same terms as the SORM "2" formula. With the earlier example figures (UNTAXAMT
                ' 50) this gives 890, and an empty field counts as 0.
                MBEPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) + NzAmt(Rs5.Fields("UNTAXAMT").Value) - NzAmt(Rs5.Fields("ADVREST").Value) - NzAmt(Rs5.Fields("ADVUSED").Value) - NzAmt(Rs5.Fields("PPAIDAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
                BRDPAY = NzAmt(Rs5.Fields("PSHAMT").Value) - NzAmt(Rs5.Fields("PDCNTAMT").Value) + NzAmt(Rs5.Fields("UNTAXAMT").Value) - NzAmt(Rs5.Fields("OTINA").Value) - NzAmt(Rs5.Fields("OTINB").Value) + NzAmt(Rs5.Fields("OTOUTA").Value) + NzAmt(Rs5.Fields("OTOUTB").Value)
            End If

            ' Clamped exactly as in the other branch.
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else
                MBEPAY = 0
            End If
            TBEPAY = MBEPAY
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        End If
        ' In labels 9 to 18, the leading "-", "+" and "=" follow the order of the terms in MBEPAY.
        ' Label 11's percent comes from EUNIP.
        Label1(0).Text = "票據號碼 1"
        Label1(1).Text = "付款金額 1"
        Label1(2).Text = "付款銀行 1"
        Label1(3).Text = "銀行帳號 1"
        Label1(4).Text = "票據號碼 2"
        Label1(5).Text = "付款金額 2"
        Label1(6).Text = "付款銀行 2"
        Label1(7).Text = "銀行帳號 2"
        Label1(8).Text = "統一發票編號"
        Label1(9).Text = ">>出貨金額: "
        Label1(10).Text = "- 折扣: " & MDNT & " "
        Label1(11).Text = "+ 應稅 " & EUNIP & "% :"

        Label1(12).Text = "- 預付款: "
        Label1(13).Text = "- " & MINRA & ": "
        Label1(14).Text = "- " & MINRB & ": "
        Label1(15).Text = "+ " & MOURA & ": "
        Label1(16).Text = "+ " & MOURB & ": "
        Label1(17).Text = "- 已收貨款: "
        Label1(18).Text = "= 應付總額: "
        ' Rows are 300 twips apart, scaled by ScrRate vertically and ScrRate2 horizontally. For
        ' Lti = 3: Top = ScrRate*1200, label Left = 3700*ScrRate2, box Left = 5600*ScrRate2.
        For Lti = 0 To 8
            Label1(Lti).Visible = True
            Label1(Lti).Top = ScrRate * (300 + Lti * 300)
            Label1(Lti).Left = ScrRate2 * 3700
            Label1(Lti).Height = ScrRate * 300
            Label1(Lti).Width = ScrRate2 * 1900
            ' AA "2" makes the nine entry boxes editable. Any other value shows them read-only.
            ' The hint boxes are disabled either way.
            If AA = "2" Then
                Text1(Lti).Enabled = True
            Else
                Text1(Lti).Enabled = False
            End If
            Text1(Lti).Visible = True
            Text1(Lti).Top = Label1(Lti).Top
            Text1(Lti).Left = Label1(Lti).Left + Label1(Lti).Width
            Text1(Lti).Height = ScrRate * 300
            If Lti <= 8 Then
                ' The width allows 125 twips per allowed character. For MaxLength 14 that is 1750,
                ' so hint box 20+Lti starts at 7350 and fills up to 9600, making it 2250 wide.
                Text1(Lti).Width = ScrRate2 * 125 * Text1(Lti).MaxLength
                Text1(Lti + 20).Visible = True
                Text1(Lti + 20).Top = Text1(Lti).Top
                Text1(Lti + 20).Left = Text1(Lti).Left + Text1(Lti).Width
                Text1(Lti + 20).Height = Text1(Lti).Height
                Text1(Lti + 20).Width = ScrRate2 * 9600 - Text1(Lti + 20).Left
                Text1(Lti + 20).Enabled = False
            Else
                Text1(Lti).Width = ScrRate2 * 9600 - Text1(Lti).Left
            End If
        Next Lti

        ' These hints match the MaxLength values set earlier: 14 for check numbers and accounts,
        ' 10 for amounts, 12 for banks. Text1(28), beside the invoice number, is left empty.
        Text1(20).Text = "最多 14 碼"
        Text1(21).Text = "請輸數字"
        Text1(22).Text = "12 碼, 中文只能 6 碼"
        Text1(23).Text = "14 碼, 中文只能 7 碼"
        Text1(24).Text = "最多 14 碼"
        Text1(25).Text = "請輸數字"
        Text1(26).Text = "12 碼, 中文只能 6 碼"
        Text1(27).Text = "14 碼, 中文只能 7 碼"
        Text1(28).Text = ""
        Text1(29).Visible = True
        Text1(29).Enabled = False
        ' Boxes 29 and 30 share one line, 350 twips below label 8, at x = 4400 and x = 7300.
        Text1(29).Top = Label1(8).Top + ScrRate * 350
        Text1(29).Left = ScrRate2 * 4400
        Text1(29).Height = ScrRate * 300
        Text1(29).Width = ScrRate2 * 1500
        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
            Text1(29).Text = "應稅分開付"
        Else
            Text1(29).Text = "應稅一起付"
        End If
        Text1(30).Visible = True
        Text1(30).Enabled = False
        Text1(30).Top = Label1(8).Top + ScrRate * 350
        Text1(30).Left = ScrRate2 * 7300
        Text1(30).Height = ScrRate * 300
        Text1(30).Width = ScrRate2 * 1500
        ' SOMP "J" or SORM "1" shows "數單一起付"; anything else shows "一單一單付". A SORM "2" row
        ' therefore shows "一單一單付" unless SOMP is "J".
        If SOMP = "J" Then
            Text1(30).Text = "數單一起付"
        Else
            If Trim(SORM) = "1" Then
                Text1(30).Text = "數單一起付"
            Else
                Text1(30).Text = "一單一單付"
            End If
        End If
        ' The summary uses two columns: odd labels at x = 3700 and even labels at x = 6600. Each
        ' pair shares a row. Lti 9 and 10 both get offset 1*300, Lti 11 and 12 both get 3*300, so
        ' the rows step by 600 from Label1(8).Top + 900*ScrRate.
        For Lti = 9 To 18
            Label1(Lti).Visible = True
            If Lti = 9 Or Lti = 11 Or Lti = 13 Or Lti = 15 Or Lti = 17 Then
                Label1(Lti).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (Lti - 8) * 300
                Label1(Lti).Left = ScrRate2 * 3700
                Label1(Lti).Width = ScrRate2 * 1500
                Label1(Lti).Height = ScrRate * 300
            End If
            If Lti = 10 Or Lti = 12 Or Lti = 14 Or Lti = 16 Or Lti = 18 Then
                Label1(Lti).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (Lti - 9) * 300
                Label1(Lti).Left = ScrRate2 * 6600
                Label1(Lti).Width = ScrRate2 * 1500
                Label1(Lti).Height = ScrRate * 300
            End If
            Text1(Lti).Visible = True
            Text1(Lti).Enabled = False
            Text1(Lti).Top = Label1(Lti).Top
            ' Each read-only value box sits 1500 to the right of its label, which is exactly the
            ' label's width.
            Text1(Lti).Left = Label1(Lti).Left + ScrRate2 * 1500
            Text1(Lti).Height = ScrRate * 300
            Text1(Lti).Width = ScrRate2 * 1350
        Next Lti
        ' The values are assigned in label order. Text1(11) shows the tax amount MINVTXA beside
        ' the label that carries the percentage EUNIP.
        Text1(9).Text = MPSHA
        Text1(10).Text = MDNTA
        Text1(11).Text = MINVTXA
        Text1(12).Text = MADVR
        Text1(13).Text = MINAA
        Text1(14).Text = MINAB
        Text1(15).Text = MOUAA
        Text1(16).Text = MOUAB
        Text1(17).Text = MPPAY
        Text1(18).Text = CBEPAY

    End Sub

End Class
