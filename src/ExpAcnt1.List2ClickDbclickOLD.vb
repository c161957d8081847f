' Fills a payment-detail panel on the ExpAcnt1 form from the current row of the Rs5 recordset.
' Check and invoice fields go into editable text boxes, and money fields are formatted into
' form-level strings that end up in read-only boxes. When SORM is "2", each field is null-checked,
' and null or zero amounts are written back to the row as 0 (UNPCNT as 100). Otherwise the amounts
' are read directly and fixed captions are used for the deduction and subsidy lines. Both paths
' compute the amount still due (MBEPAY, floored at zero) and a gross figure (BRDPAY), with
' formulas chosen by TXJN. The rest lays out controls by name, scaled by ScrRate and ScrRate2, and
' copies the formatted strings into Text19 to Text118.
Imports ADODB


Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs5 must already be positioned on the row to show. TBEPAY is reset first so the due amount
    ''' is always recomputed from that row.
    ''' </summary>
    Public Sub List2ClickDbclickOLD()

        TBEPAY = 0
        ' Only this branch sets the row keys ACFA, PKPI and PKBT, null-checks every field, and may
        ' overwrite field values in the row.
        If Trim(SORM) = "2" Then
            ACFA = Rs5.Fields("CODE").Value
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            ' Each check field is shown in its text box and also kept in a matching O-prefixed
            ' variable holding the value as loaded. This covers number, amount, bank and account
            ' for checks 1 and 2. Null text becomes "" and a null amount becomes 0.
            If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                Text10.Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text10.Text = ""
                OCHKN = ""
            End If
            ' MaxLength is also what sizes the box later, at ScrRate2 * 125 per character. For
            ' example, 14 characters give a width of 1750 * ScrRate2.
            Text10.MaxLength = 14
            If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                Text11.Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text11.Text = ""
                OCHKA = 0
            End If
            Text11.MaxLength = 10
            If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                Text12.Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text12.Text = ""
                OCHKB = ""
            End If
            Text12.MaxLength = 12
            If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                Text13.Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text13.Text = ""
                OCHKC = ""
            End If
            Text13.MaxLength = 14
            If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                Text14.Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text14.Text = ""
                OCHKN2 = ""
            End If
            Text14.MaxLength = 14
            If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                Text15.Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text15.Text = ""
                OCHKA2 = 0
            End If
            Text15.MaxLength = 10
            If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                Text16.Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text16.Text = ""
                OCHKB2 = ""
            End If
            Text16.MaxLength = 12
            If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                Text17.Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text17.Text = ""
                OCHKC2 = ""
            End If
            Text17.MaxLength = 14
            If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
                Text18.Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text18.Text = ""
            End If
            Text18.MaxLength = 15
            ' A non-null, non-zero amount is formatted with thousands separators and one decimal,
            ' so 12345.67 becomes "12,345.7". A null or zero amount shows "0.0" and is written
            ' back as 0, so the due-amount arithmetic below never meets DBNull.
            If IsDBNull(Rs5.Fields("PSHAMT").Value) = False AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
            Else
                MPSHA = Format(0, "###,###,##0.0")
                Rs5.Fields("PSHAMT").Value = 0
            End If
            If IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
            Else
                MPPAY = Format(0, "###,###,##0.0")
                Rs5.Fields("PPAIDAMT").Value = 0
            End If
            ' The discount rate is shown as a percentage with one or two decimals, so 7.25 becomes
            ' "7.25%". When the rate is null or zero, MDNT is empty and the discount caption
            ' carries no rate.
            If IsDBNull(Rs5.Fields("DSCNT").Value) = False AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                MDNT = Format((Rs5.Fields("DSCNT").Value), "#0.0#") + "%"
            Else
                MDNT = ""
                Rs5.Fields("DSCNT").Value = 0
            End If
            If IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
            Else
                MDNTA = Format(0, "###,###,##0.0")
                Rs5.Fields("PDCNTAMT").Value = 0
            End If
            If IsDBNull(Rs5.Fields("ADVREST").Value) = False AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
            Else
                MADVR = Format(0, "###,###,##0.0")
                Rs5.Fields("ADVREST").Value = 0
            End If
            ' The four remark texts (INARMK, INBRMK, OUTARMK, OUTBRMK) become the captions of the
            ' two deduction lines and the two subsidy lines. A null remark gives an empty caption.
            If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                MINRA = Rs5.Fields("INARMK").Value
            Else
                MINRA = ""
            End If
            If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                MINRB = Rs5.Fields("INBRMK").Value
            Else
                MINRB = ""
            End If
            If IsDBNull(Rs5.Fields("OTINA").Value) = False AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
            Else
                MINAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINA").Value = 0
            End If
            If IsDBNull(Rs5.Fields("OTINB").Value) = False AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
            Else
                MINAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTINB").Value = 0
            End If
            If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                MOURA = Rs5.Fields("OUTARMK").Value
            Else
                MOURA = ""
            End If
            If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                MOURB = Rs5.Fields("OUTBRMK").Value
            Else
                MOURB = ""
            End If
            If IsDBNull(Rs5.Fields("OTOUTA").Value) = False AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
            Else
                MOUAA = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTA").Value = 0
            End If
            If IsDBNull(Rs5.Fields("OTOUTB").Value) = False AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
            Else
                MOUAB = Format(0, "###,###,##0.0")
                Rs5.Fields("OTOUTB").Value = 0
            End If

            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
            Else
                MINVNEA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNNETAMT").Value = 0
            End If
            If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
            Else
                MINVTXA = Format(0, "###,###,##0.0")
                Rs5.Fields("UNTAXAMT").Value = 0
            End If

            ' A missing or zero taxable percentage defaults to 100. It is written back to the row,
            ' and the tax caption then reads "+ 應稅 100.0% :".
            If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
            Else
                EUNIP = Format(100, "###,###,##0.0")
                Rs5.Fields("UNPCNT").Value = 100
            End If
            ' ADVUSED enters the due amount but is not displayed, so a null is zeroed here.
            ' PAIDAMT is zeroed the same way even though nothing below reads it.
            If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                Rs5.Fields("ADVUSED").Value = 0
            End If
            If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                Rs5.Fields("PAIDAMT").Value = 0
            End If
            ' With TXJN "Y" the tax amount UNTAXAMT is left out of both totals; otherwise it is
            ' added. Example: PSHAMT 1000, PDCNTAMT 50, UNTAXAMT 47.5, ADVREST 100, ADVUSED 0,
            ' PPAIDAMT 200, OTINA 10, OTOUTA 20, others 0. With "Y", MBEPAY =
            ' 1000-50-100-0-200-10+20 = 660; without it, MBEPAY is 707.5.
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                MBEPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value _
                       - Rs5.Fields("ADVREST").Value _
                       - Rs5.Fields("ADVUSED").Value _
                       - Rs5.Fields("PPAIDAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
                ' BRDPAY is the same total without subtracting advances or amounts already paid.
                ' In the example it is 960, or 1007.5 when tax is included. It is not floored and
                ' is not displayed by this method.
                BRDPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
            Else
                MBEPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value _
                       - Rs5.Fields("ADVREST").Value _
                       - Rs5.Fields("ADVUSED").Value _
                       - Rs5.Fields("PPAIDAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
            End If
            ' An overpaid row (for example -30) shows a due amount of 0 rather than a negative
            ' figure.
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else
                MBEPAY = 0
            End If
            TBEPAY = MBEPAY
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        Else
            ' This path fills the same check and invoice boxes. It does not set ACFA, PKPI, PKBT
            ' or EUNIP, so the tax caption reuses whatever EUNIP already held.
            If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                Text10.Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Text10.Text = ""
                OCHKN = ""
            End If
            Text10.MaxLength = 14
            If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                Text11.Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Text11.Text = ""
                OCHKA = 0
            End If
            Text11.MaxLength = 10
            If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                Text12.Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Text12.Text = ""
                OCHKB = ""
            End If
            Text12.MaxLength = 12
            If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                Text13.Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Text13.Text = ""
                OCHKC = ""
            End If
            Text13.MaxLength = 14
            If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                Text14.Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Text14.Text = ""
                OCHKN2 = ""
            End If
            Text14.MaxLength = 14
            If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                Text15.Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Text15.Text = ""
                OCHKA2 = 0
            End If
            Text15.MaxLength = 10
            If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                Text16.Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Text16.Text = ""
                OCHKB2 = ""
            End If
            Text16.MaxLength = 12
            If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                Text17.Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Text17.Text = ""
                OCHKC2 = ""
            End If
            Text17.MaxLength = 14
            If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
                Text18.Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text18.Text = ""
            End If
            Text18.MaxLength = 15
            ' Each amount is read into an N-prefixed numeric variable and then formatted. The row
            ' itself is not modified on this path.
            NPSHA = Rs5.Fields("PSHAMT").Value
            MPSHA = Format(NPSHA, "###,###,##0.0")
            NPPAY = Rs5.Fields("PPAIDAMT").Value
            MPPAY = Format(NPPAY, "###,###,##0.0")
            ' The discount rate is never shown here. The deduction and subsidy captions are fixed
            ' texts numbered 1 and 2 instead of the row's remarks.
            MDNT = ""
            NDNTA = Rs5.Fields("PDCNTAMT").Value
            MDNTA = Format(NDNTA, "###,###,##0.0")
            NADVR = Rs5.Fields("ADVREST").Value
            MADVR = Format(NADVR, "###,###,##0.0")
            MINRA = "扣除額 1"
            MINRB = "扣除額 2"
            NINAA = Rs5.Fields("OTINA").Value
            MINAA = Format(NINAA, "###,###,##0.0")
            NINAB = Rs5.Fields("OTINB").Value
            MINAB = Format(NINAB, "###,###,##0.0")
            MOURA = "補貼額 1"
            MOURB = "補貼額 2"
            NOUAA = Rs5.Fields("OTOUTA").Value
            MOUAA = Format(NOUAA, "###,###,##0.0")
            NOUAB = Rs5.Fields("OTOUTB").Value
            MOUAB = Format(NOUAB, "###,###,##0.0")

            NINVNEA = Rs5.Fields("UNNETAMT").Value
            MINVNEA = Format(NINVNEA, "###,###,##0.0")
            NINVTXA = Rs5.Fields("UNTAXAMT").Value
            MINVTXA = Format(NINVTXA, "###,###,##0.0")
            ' Same due and gross formulas as the other branch, including the TXJN switch and the
            ' floor at zero.
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                MBEPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value _
                       - Rs5.Fields("ADVREST").Value _
                       - Rs5.Fields("ADVUSED").Value _
                       - Rs5.Fields("PPAIDAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
            Else
                MBEPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value _
                       - Rs5.Fields("ADVREST").Value _
                       - Rs5.Fields("ADVUSED").Value _
                       - Rs5.Fields("PPAIDAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value _
                       - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value _
                       - Rs5.Fields("OTINA").Value _
                       - Rs5.Fields("OTINB").Value _
                       + Rs5.Fields("OTOUTA").Value _
                       + Rs5.Fields("OTOUTB").Value
            End If
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else
                MBEPAY = 0
            End If
            TBEPAY = MBEPAY
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        End If
        ' Label10 to Label18 caption the nine editable fields: check number, amount, bank and
        ' account for checks 1 and 2, then the invoice number. Label19 to Label118 read as a
        ' running statement from shipped amount down to "= total payable".
        Label10.Text = "票據號碼 1"
        Label11.Text = "付款金額 1"
        Label12.Text = "付款銀行 1"
        Label13.Text = "銀行帳號 1"
        Label14.Text = "票據號碼 2"
        Label15.Text = "付款金額 2"
        Label16.Text = "付款銀行 2"
        Label17.Text = "銀行帳號 2"
        Label18.Text = "統一發票編號"
        Label19.Text = ">>出貨金額: "
        Label110.Text = "- 折扣: " + MDNT + " "
        Label111.Text = "+ 應稅 " + EUNIP + "% :"
        Label112.Text = "- 預付款: "
        Label113.Text = "- " + MINRA + ": "
        Label114.Text = "- " + MINRB + ": "
        Label115.Text = "+ " + MOURA + ": "
        Label116.Text = "+ " + MOURB + ": "
        Label117.Text = "- 已收貨款: "
        Label118.Text = "= 應付總額: "
        ' Box widths scale with MaxLength. Text19 and Text110 are resized again in the second
        ' layout loop.
        Text10.Width = ScrRate2 * 125 * Text10.MaxLength
        Text11.Width = ScrRate2 * 125 * Text11.MaxLength
        Text12.Width = ScrRate2 * 125 * Text12.MaxLength
        Text13.Width = ScrRate2 * 125 * Text13.MaxLength
        Text14.Width = ScrRate2 * 125 * Text14.MaxLength
        Text15.Width = ScrRate2 * 125 * Text15.MaxLength
        Text16.Width = ScrRate2 * 125 * Text16.MaxLength
        Text17.Width = ScrRate2 * 125 * Text17.MaxLength
        Text18.Width = ScrRate2 * 125 * Text18.MaxLength
        Text19.Width = ScrRate2 * 125 * Text19.MaxLength
        Text110.Width = ScrRate2 * 125 * Text110.MaxLength

        Dim II As Integer
        ' Rows 0 to 8 stack Label10 to Label18 at 300-unit steps scaled by ScrRate, so row 3 sits
        ' at ScrRate * 1200. Each label is placed at ScrRate2 * 3700 with its text box directly to
        ' its right. The editable boxes are enabled only when AA is "2".
        For II = 0 To 8
            Me.Controls("Label1" + CStr(II)).Visible = True
            Me.Controls("Label1" + CStr(II)).Top = ScrRate * (300 + II * 300)
            Me.Controls("Label1" + CStr(II)).Left = ScrRate2 * (1850 * 2)
            Me.Controls("Label1" + CStr(II)).Height = ScrRate * 300
            Me.Controls("Label1" + CStr(II)).Width = ScrRate2 * 1900
            If AA = "2" Then
                Me.Controls("Text1" + CStr(II)).Enabled = True
            Else
                Me.Controls("Text1" + CStr(II)).Enabled = False
            End If
            Me.Controls("Text1" + CStr(II)).Visible = True
            Me.Controls("Text1" + CStr(II)).Top = Me.Controls("Label1" + CStr(II)).Top
            Me.Controls("Text1" + CStr(II)).Left = Me.Controls("Label1" + CStr(II)).Left + Me.Controls("Label1" + CStr(II)).Width
            Me.Controls("Text1" + CStr(II)).Height = ScrRate * 300
            If II <= 8 Then
                ' Index II + 20 names the hint boxes Text120 to Text128. Each sits right of its
                ' input box and stretches to the right edge at ScrRate2 * 9600. The hints are
                ' always disabled.
                Me.Controls("Text1" + CStr(II + 20)).Visible = True
                Me.Controls("Text1" + CStr(II + 20)).Top = Me.Controls("Text1" + CStr(II)).Top
                Me.Controls("Text1" + CStr(II + 20)).Left = Me.Controls("Text1" + CStr(II)).Left + Me.Controls("Text1" + CStr(II)).Width
                Me.Controls("Text1" + CStr(II + 20)).Height = Me.Controls("Text1" + CStr(II)).Height
                Me.Controls("Text1" + CStr(II + 20)).Width = (ScrRate2 * 9600) - Me.Controls("Text1" + CStr(II + 20)).Left
                Me.Controls("Text1" + CStr(II + 20)).Enabled = False
            Else
                Me.Controls("Text1" + CStr(II)).Width = (ScrRate2 * 9600) - Me.Controls("Text1" + CStr(II)).Left
            End If
        Next II
        ' The hints state input limits: at most 14 characters, digits only, and 12 or 14
        ' characters (6 or 7 when Chinese). They match the MaxLength values set earlier.
        Text120.Text = "最多 14 碼"
        Text121.Text = "請輸數字"
        Text122.Text = "12 碼, 中文只能 6 碼"
        Text123.Text = "14 碼, 中文只能 7 碼"
        Text124.Text = "最多 14 碼"
        Text125.Text = "請輸數字"
        Text126.Text = "12 碼, 中文只能 6 碼"
        Text127.Text = "14 碼, 中文只能 7 碼"
        Text128.Text = ""
        Text129.Visible = True
        Text129.Enabled = False
        ' Text129 and Text130 are read-only indicators placed side by side, ScrRate * 350 below
        ' the invoice-number row.
        Text129.Top = Label18.Top + ScrRate * 350
        Text129.Left = ScrRate2 * 2200 * 2
        Text129.Height = ScrRate * 300
        Text129.Width = ScrRate2 * 1500
        ' The indicator shows whether tax is paid separately ("Y") or together with the goods.
        ' This is the same TXJN test that chose the due-amount formula.
        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
            Text129.Text = "應稅分開付"
        Else
            Text129.Text = "應稅一起付"
        End If
        Text130.Visible = True
        Text130.Enabled = False
        Text130.Top = Label18.Top + ScrRate * 350
        Text130.Left = ScrRate2 * 3650 * 2
        Text130.Height = ScrRate * 300
        Text130.Width = ScrRate2 * 1500
        ' SOMP "J", or otherwise SORM "1", shows "several orders paid together"; any other SORM
        ' shows "one order at a time". This step only sets the text and does not change the
        ' amounts.
        If SOMP = "J" Then
            Text130.Text = "數單一起付"
        Else
            If Trim(SORM) = "1" Then
                Text130.Text = "數單一起付"
            Else
                Text130.Text = "一單一單付"
            End If
        End If
        ' Rows 9 to 18 form two columns, with odd indices at ScrRate2 * 3700 and even indices at
        ' ScrRate2 * 6600. The odd index uses II-8 and the even index II-9, so pairs share a row.
        ' For example, Label19 and Label110 both sit at Label18.Top + ScrRate * 900, which is
        ' ScrRate * 3600. Each value box sits 1500 units right of its label and is always
        ' disabled.
        For II = 9 To 18
            Me.Controls("Label1" + CStr(II)).Visible = True
            If II = 9 Or II = 11 Or II = 13 Or II = 15 Or II = 17 Then
                Me.Controls("Label1" + CStr(II)).Top = Label18.Top + ScrRate * 600 + ScrRate * (II - 8) * 300
                Me.Controls("Label1" + CStr(II)).Left = ScrRate2 * (1850 * 2)
                Me.Controls("Label1" + CStr(II)).Width = ScrRate2 * 1500
                Me.Controls("Label1" + CStr(II)).Height = ScrRate * 300
            End If
            If II = 10 Or II = 12 Or II = 14 Or II = 16 Or II = 18 Then
                Me.Controls("Label1" + CStr(II)).Top = Label18.Top + ScrRate * 600 + ScrRate * (II - 9) * 300
                Me.Controls("Label1" + CStr(II)).Left = ScrRate2 * (3300 * 2)
                Me.Controls("Label1" + CStr(II)).Width = ScrRate2 * 1500
                Me.Controls("Label1" + CStr(II)).Height = ScrRate * 300
            End If
            Me.Controls("Text1" + CStr(II)).Visible = True
            Me.Controls("Text1" + CStr(II)).Enabled = False
            Me.Controls("Text1" + CStr(II)).Top = Me.Controls("Label1" + CStr(II)).Top
            Me.Controls("Text1" + CStr(II)).Left = Me.Controls("Label1" + CStr(II)).Left + ScrRate2 * 1500
            Me.Controls("Text1" + CStr(II)).Height = ScrRate * 300
            Me.Controls("Text1" + CStr(II)).Width = ScrRate2 * 1350
        Next II
        ' The formatted strings fill the statement boxes in caption order. Text111 shows the tax
        ' amount whichever TXJN mode is set, and Text118 shows the floored due amount.
        Text19.Text = MPSHA
        Text110.Text = MDNTA
        Text111.Text = MINVTXA
        Text112.Text = MADVR
        Text113.Text = MINAA
        Text114.Text = MINAB
        Text115.Text = MOUAA
        Text116.Text = MOUAB
        Text117.Text = MPPAY
        Text118.Text = CBEPAY
    End Sub

End Class
