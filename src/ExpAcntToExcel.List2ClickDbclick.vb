' Fills and lays out the form's payment panel for the current row of the Rs5 recordset.
' List2ClickDbclick copies the row's two check entries and its invoice number into text boxes 0 to
' 8. It formats shipment, discount, deduction, allowance and tax amounts into display strings and
' works out the amount still payable under the tax mode in TXJN. SORM picks one of two loading
' paths: "2" also records the row's CODE, PINUMBER and PKNO and writes defaults into null amount
' fields of Rs5, while the other path reads the amounts as they are. The method then positions the
' Label1 and Text1 controls, scaled by ScrRate and ScrRate2, and writes the computed strings into
' summary boxes 9 to 18.
Option Strict Off
Option Explicit On
Partial Public Class ExpAcntToExcel
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the current Rs5 row, so the recordset must already be on the row to show. The
    ''' form-level values it sets (TBEPAY, CBEPAY, BRDPAY, the O-prefixed check copies and the
    ''' M-prefixed strings) remain set after it returns.
    ''' </summary>
    Public Sub List2ClickDbclick()

        ' Cleared before each load; it is set again from MBEPAY at the end of whichever branch
        ' runs.
        TBEPAY = 0
        If Trim(SORM) = "2" Then
            '按廠商
            ACFA = Rs5.Fields("CODE").Value

            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value

            '票號 1
            If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                ' Each check field is shown in its text box and copied to a matching O-prefixed
                ' variable, and the copy does not follow later edits in the box. A null column
                ' gives an empty box, with "" as the copy for text fields and 0 for amounts.
                Text1(0).Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text1(0).Text = ""
                OCHKN = ""
            End If
            ' MaxLength also sets the box width in the layout loop below at 125 units per
            ' character, so 14 gives 1750 units scaled by ScrRate2.
            Text1(0).MaxLength = 14

            '金額 1
            If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                ' The check amount goes into the box as the raw value, not formatted like the
                ' summary amounts below.
                Text1(1).Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text1(1).Text = ""
                OCHKA = 0
            End If
            Text1(1).MaxLength = 10

            '銀行 1 
            If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                Text1(2).Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text1(2).Text = ""
                OCHKB = ""
            End If
            Text1(2).MaxLength = 12
            '帳號 1
            If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                Text1(3).Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text1(3).Text = ""
                OCHKC = ""
            End If
            Text1(3).MaxLength = 14

            '票號 2
            If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                Text1(4).Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text1(4).Text = ""
                OCHKN2 = ""
            End If
            Text1(4).MaxLength = 14

            '金額 2
            If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                Text1(5).Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text1(5).Text = ""
                OCHKA2 = 0
            End If
            Text1(5).MaxLength = 10

            '銀行 2 
            If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                Text1(6).Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text1(6).Text = ""
                OCHKB2 = ""
            End If
            Text1(6).MaxLength = 12
            '帳號 2
            If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                Text1(7).Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text1(7).Text = ""
                OCHKC2 = ""
            End If
            Text1(7).MaxLength = 14

            '統一發票編號
            If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
                ' The invoice number gets no O-prefixed copy, unlike the check fields.
                Text1(8).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 15
            '出貨金額
            If IsDBNull(Rs5.Fields("PSHAMT").Value) = False AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                ' A null or zero amount is displayed as "0.0" and the Rs5 field itself is set to
                ' 0, so the payable formulas further down never meet a null. Non-zero values get
                ' thousands separators and one decimal, e.g. 12345.67 becomes "12,345.7".
                MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
            Else
                MPSHA = Format(0, "###,###,##0.0")
                Rs5.Fields("PSHAMT").Value = 0
            End If

            '已付金額

            If IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
            Else
                MPPAY = Format(0, "###,###,##0.0")
                Rs5.Fields("PPAIDAMT").Value = 0
            End If

            '折扣比率
            If IsDBNull(Rs5.Fields("DSCNT").Value) = False AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                ' The rate gets a percent sign and up to two decimals, e.g. 5 shows as "5.0%" and
                ' 7.25 as "7.25%". With no rate, the discount label shows no percentage at all.
                MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
            Else
                MDNT = ""
                Rs5.Fields("DSCNT").Value = 0
            End If
            '折扣金額
            If IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
            Else
                MDNTA = Format(0, "###,###,##0.0")
                Rs5.Fields("PDCNTAMT").Value = 0
            End If
            '預付款
            If IsDBNull(Rs5.Fields("ADVREST").Value) = False AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
            Else
                MADVR = Format(0, "###,###,##0.0")
                Rs5.Fields("ADVREST").Value = 0
            End If
            '名稱1
            If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                ' The name fields become captions for labels 13 to 16; unlike the amounts, a null
                ' name is not written back to Rs5.
                MINRA = Rs5.Fields("INARMK").Value
            Else
                MINRA = ""
            End If
            '名稱2
            If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                MINRB = Rs5.Fields("INBRMK").Value
            Else
                MINRB = ""
            End If
            '其他扣除額1
            If IsDBNull(Rs5.Fields("OTINA").Value) = False AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
            Else
                MINAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINA").Value = 0
            End If
            '其他扣除額2
            If IsDBNull(Rs5.Fields("OTINB").Value) = False AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
            Else
                MINAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINB").Value = 0
            End If
            '名稱3
            If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                MOURA = Rs5.Fields("OUTARMK").Value
            Else
                MOURA = ""
            End If
            '名稱4
            If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                MOURB = Rs5.Fields("OUTBRMK").Value
            Else
                MOURB = ""
            End If
            '其他補貼額3
            If IsDBNull(Rs5.Fields("OTOUTA").Value) = False AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
            Else
                MOUAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTA").Value = 0
            End If
            '其他補貼額4
            If IsDBNull(Rs5.Fields("OTOUTB").Value) = False AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
            Else
                MOUAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTB").Value = 0
            End If

            '應稅金額(不含稅)
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
            Else
                MINVNEA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNNETAMT").Value = 0
            End If
            '應稅金額(含稅)

            If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
            Else
                MINVTXA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNTAXAMT").Value = 0
            End If

            '應稅率 
            If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                ' A missing or zero rate is treated as 100, both for the label text "+ 應稅 100.0%
                ' :" and in the Rs5 field.
                EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
            Else
                EUNIP = Format(100, "###,###,##0.0")
                Rs5.Fields("UNPCNT").Value = 100
            End If
            '已使用預付
            If IsDBNull(Rs5.Fields("ADVUSED").Value) = True Then
                ' ADVUSED and PAIDAMT are not displayed but are zeroed when null; ADVUSED enters
                ' MBEPAY below.
                Rs5.Fields("ADVUSED").Value = 0
            End If
            If IsDBNull(Rs5.Fields("PAIDAMT").Value) = True Then
                Rs5.Fields("PAIDAMT").Value = 0
            End If

            ' TXJN "Y" in either case means tax is paid apart, which drops UNTAXAMT from both
            ' totals; any other value, blank included, adds it.
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                ' Tax paid separately, so UNTAXAMT is left out. Example: 10000 - 500 discount - 1000
                ' prepaid - 0 used - 0 already paid - 200 deduction + 300 allowance = 8600. BRDPAY
                ' skips the prepayment and paid terms: 10000 - 500 - 200 + 300 = 9600.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value

                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            Else
                ' With tax paid together, UNTAXAMT is added: the 8600 example above with 500 of
                ' tax becomes 9100, and its BRDPAY becomes 10100.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value

                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            End If
            '應付總額
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else : MBEPAY = 0
            End If
            ' TBEPAY holds the numeric total and CBEPAY holds its display string for Text1(18).
            TBEPAY = MBEPAY
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        Else
            '票號 1
            If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                ' Check and invoice fields load exactly as in the SORM "2" branch.
                Text1(0).Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text1(0).Text = ""
                OCHKN = ""
            End If
            Text1(0).MaxLength = 14

            '金額 1
            If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                Text1(1).Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text1(1).Text = ""
                OCHKA = 0
            End If
            Text1(1).MaxLength = 10

            '銀行 1 
            If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                Text1(2).Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text1(2).Text = ""
                OCHKB = ""
            End If
            Text1(2).MaxLength = 12
            '帳號 1
            If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                Text1(3).Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text1(3).Text = ""
                OCHKC = ""
            End If
            Text1(3).MaxLength = 14

            '票號 2
            If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                Text1(4).Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text1(4).Text = ""
                OCHKN2 = ""
            End If
            Text1(4).MaxLength = 14

            '金額 2
            If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                Text1(5).Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text1(5).Text = ""
                OCHKA2 = 0
            End If
            Text1(5).MaxLength = 10

            '銀行 2 
            If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                Text1(6).Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text1(6).Text = ""
                OCHKB2 = ""
            End If
            Text1(6).MaxLength = 12
            '帳號 2
            If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                Text1(7).Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text1(7).Text = ""
                OCHKC2 = ""
            End If
            Text1(7).MaxLength = 14

            '統一發票編號
            If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
                Text1(8).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 15
            '出貨金額
            NPSHA = Rs5.Fields("PSHAMT").Value
            ' In this branch the amounts are read without null substitution and pass through
            ' N-prefixed numeric variables before formatting. Rs5 is not written to, and MDNT
            ' stays empty, so label 10 shows no discount rate.
            MPSHA = Format(NPSHA, "###,###,##0.0")
            '已付金額
            NPPAY = Rs5.Fields("PPAIDAMT").Value
            MPPAY = Format(NPPAY, "###,###,##0.0")
            '折扣比率
            MDNT = ""
            '折扣金額
            NDNTA = Rs5.Fields("PDCNTAMT").Value
            MDNTA = Format(NDNTA, "###,###,##0.0")
            '預付款
            NADVR = Rs5.Fields("ADVREST").Value
            MADVR = Format(NADVR, "###,###,##0.0")
            '名稱1
            MINRA = "扣除額 1"
            '名稱2
            MINRB = "扣除額 2"
            '其他扣除額1
            NINAA = Rs5.Fields("OTINA").Value
            ' The deduction and allowance captions are fixed here ("扣除額 1/2", "補貼額 1/2") instead
            ' of coming from INARMK, INBRMK, OUTARMK and OUTBRMK.
            MINAA = Format(NINAA, "###,###,##0.0")
            '其他扣除額2
            NINAB = Rs5.Fields("OTINB").Value
            MINAB = Format(NINAB, "###,###,##0.0")
            '名稱3
            MOURA = "補貼額 1"
            '名稱4
            MOURB = "補貼額 2"
            '其他補貼額3
            NOUAA = Rs5.Fields("OTOUTA").Value
            MOUAA = Format(NOUAA, "###,###,##0.0")
            '其他補貼額4
            NOUAB = Rs5.Fields("OTOUTB").Value
            MOUAB = Format(NOUAB, "###,###,##0.0")
            '應稅金額(不含稅)
            NINVNEA = Rs5.Fields("UNNETAMT").Value
            MINVNEA = Format(NINVNEA, "###,###,##0.0")
            '應稅金額(含稅)
            NINVTXA = Rs5.Fields("UNTAXAMT").Value
            MINVTXA = Format(NINVTXA, "###,###,##0.0")
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                ' Like the SORM "2" branch, this subtracts PPAIDAMT. With 2000 already paid, the
                ' 8600 example becomes 6600.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value

                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            Else
                ' Same tax-together formula as the SORM "2" branch; it reads Rs5 directly, not the
                ' N-prefixed copies above.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value

                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            End If
            '應付總額
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else : MBEPAY = 0
            End If
            TBEPAY = MBEPAY
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        End If

        ' Captions are rewritten on every call. Labels 10, 11 and 13 to 16 embed values from the
        ' branch above. EUNIP is assigned only in the SORM "2" branch, so on the other path label
        ' 11 shows whatever EUNIP already held.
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
        ' First block: nine rows, one per check or invoice field, each 300 units tall scaled by
        ' ScrRate, running from 300 for row 0 to 2700 for row 8. The label sits at 3700 and its
        ' box at 5600, both scaled by ScrRate2.
        For Lti = 0 To 8
            Label1(Lti).Visible = True
            Label1(Lti).Top = ScrRate * (300 + Lti * 300)
            Label1(Lti).Left = ScrRate2 * 3700
            Label1(Lti).Height = ScrRate * 300
            Label1(Lti).Width = ScrRate2 * 1900
            ' Only AA "2" lets the user edit the check and invoice boxes; for any other value they
            ' are shown read only.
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
                ' Box width follows MaxLength, and the hint box Text1(Lti + 20) fills the rest of
                ' the row up to 9600. For MaxLength 14 the box spans 5600 to 7350 and the hint
                ' runs from 7350 to 9600, width 2250; for MaxLength 10 the hint starts at 6850.
                ' Hint boxes are never editable.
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

        Next

        ' Hints for boxes 0 to 7 describe the limits set by MaxLength above; the invoice row's
        ' hint is empty.
        Text1(20).Text = "最多 14 碼"
        Text1(21).Text = "請輸數字"
        Text1(22).Text = "12 碼, 中文只能 6 碼"
        Text1(23).Text = "14 碼, 中文只能 7 碼"
        Text1(24).Text = "最多 14 碼"
        Text1(25).Text = "請輸數字"
        Text1(26).Text = "12 碼, 中文只能 6 碼"
        Text1(27).Text = "14 碼, 中文只能 7 碼"
        Text1(28).Text = ""
        '應付稅項
        Text1(29).Visible = True
        Text1(29).Enabled = False
        ' Text1(29) and Text1(30) share one row 350 units below the invoice row, ahead of the
        ' summary block, which starts 900 units below it.
        Text1(29).Top = Label1(8).Top + ScrRate * 350
        Text1(29).Left = ScrRate2 * 4400
        Text1(29).Height = ScrRate * 300
        Text1(29).Width = ScrRate2 * 1500
        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
            ' Shows the result of the same TXJN test that chose the payable formula.
            Text1(29).Text = "應稅分開付"
        Else : Text1(29).Text = "應稅一起付"
        End If
        '數單付栏
        Text1(30).Visible = True
        Text1(30).Enabled = False
        Text1(30).Top = Label1(8).Top + ScrRate * 350
        Text1(30).Left = ScrRate2 * 7300
        Text1(30).Height = ScrRate * 300
        Text1(30).Width = ScrRate2 * 1500
        ' SOMP "J", or SORM "1", shows "數單一起付"; every other combination shows "一單一單付".
        If SOMP = "J" Then
            '將數單與應付夾雜一起付
            Text1(30).Text = "數單一起付"
        Else
            If Trim(SORM) = "1" Then
                Text1(30).Text = "數單一起付"
            Else : Text1(30).Text = "一單一單付"
            End If
        End If


        ' The summary block uses two columns: odd indices 9 to 17 on the left at 3700 and even
        ' indices 10 to 18 on the right at 6600, with each odd/even pair on one row. E.g. 9 and 10
        ' both land 900 below label 8, 11 and 12 at 1500, and so on up to 17 and 18 at 3300. Each
        ' box sits 1500 right of its label, is 1350 wide and is read only.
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
            Text1(Lti).Left = Label1(Lti).Left + ScrRate2 * 1500
            Text1(Lti).Height = ScrRate * 300
            Text1(Lti).Width = ScrRate2 * 1350
        Next

        ' Left column: shipment, tax, deduction 1, allowance 1, already paid. Right column:
        ' discount, prepayment, deduction 2, allowance 2, total payable. These match the captions
        ' set in Label1(9) to Label1(18).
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
