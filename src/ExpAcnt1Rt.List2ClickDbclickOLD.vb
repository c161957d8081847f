' Loads the current Rs5 record into the form's payment view: two check entries and an invoice
' number go into editable text boxes, and the amounts are formatted into module strings. A payable
' total is then computed from those amounts. The SORM = "2" branch null-checks the check, invoice
' and amount fields and writes defaults for missing amounts back into the record. The other branch
' reads the amounts as they are and uses fixed captions for the deduction and subsidy rows. Both
' branches then share one layout pass that captions Label10–Label118 and places the Text1x boxes
' using ScrRate and ScrRate2. That pass finally copies the formatted strings into the read-only
' summary boxes Text19–Text118.
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Public Sub List2ClickDbclickOLD()
        ' TBEPAY is cleared first so it never keeps an earlier row's total; both branches set it
        ' again from MBEPAY at their end.
        TBEPAY = 0
        ' With SORM "2" the row keys are also captured into ACFA, PKPI and PKBT and each amount is
        ' null-checked; any other SORM value reads the amounts directly, so that path relies on
        ' them being non-NULL.
        If Trim(SORM) = "2" Then
            ACFA = Rs5.Fields("CODE").Value
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            ' Each check field goes both into its text box and into an O-prefixed variable holding
            ' the value as loaded; NULL becomes "" for text and 0 for the amounts OCHKA and
            ' OCHKA2, so later comparisons need no DBNull handling.
            If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                Me.Text10.Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Me.Text10.Text = ""
                OCHKN = ""
            End If
            ' MaxLength set here also drives the box width in the layout pass below (ScrRate2 *
            ' 125 * MaxLength), so changing a limit resizes the box; 14 characters at ScrRate2 = 1
            ' gives 1750.
            Me.Text10.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                Me.Text11.Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Me.Text11.Text = ""
                OCHKA = 0
            End If
            Me.Text11.MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                Me.Text12.Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Me.Text12.Text = ""
                OCHKB = ""
            End If
            Me.Text12.MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                Me.Text13.Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Me.Text13.Text = ""
                OCHKC = ""
            End If
            Me.Text13.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                Me.Text14.Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Me.Text14.Text = ""
                OCHKN2 = ""
            End If
            Me.Text14.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                Me.Text15.Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Me.Text15.Text = ""
                OCHKA2 = 0
            End If
            Me.Text15.MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                Me.Text16.Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Me.Text16.Text = ""
                OCHKB2 = ""
            End If
            Me.Text16.MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                Me.Text17.Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Me.Text17.Text = ""
                OCHKC2 = ""
            End If
            Me.Text17.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                Me.Text18.Text = Rs5.Fields("UNINVNBR").Value
            Else
                Me.Text18.Text = ""
            End If
            Me.Text18.MaxLength = 15
            ' AndAlso keeps the zero test from ever seeing DBNull. "###,###,##0.0" groups
            ' thousands and keeps one decimal, so 1234567.86 shows as "1,234,567.9" and 0 as
            ' "0.0".
            If Not IsDBNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
            Else
                MPSHA = Format(0, "###,###,##0.0")
                ' Writing 0 back into the current Rs5 record, not only into the display string,
                ' lets the MBEPAY and BRDPAY sums below add the raw fields without DBNull checks;
                ' most of the following amounts use the same pattern.
                Rs5.Fields("PSHAMT").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
            Else
                MPPAY = Format(0, "###,###,##0.0")
                Rs5.Fields("PPAIDAMT").Value = 0
            End If
            If Not IsDBNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                ' The rate becomes a suffix on the discount caption; "#0.0#" keeps one or two
                ' decimals, so 5 gives "5.0%" and 12.5 gives "12.5%", while a zero or NULL rate
                ' leaves the caption without a rate.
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
            End If
            ' UNPCNT defaults to 100 rather than 0 and the 100 is written back; EUNIP only appears
            ' in the Label111 caption and does not scale UNTAXAMT in the sums.
            If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
            Else
                EUNIP = Format(100, "###,###,##0.0")
                Rs5.Fields("UNPCNT").Value = 100
            End If
            ' ADVUSED and PAIDAMT get no display string, only a 0 backfill; ADVUSED enters MBEPAY
            ' below, while PAIDAMT is not read again in this method.
            If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                Rs5.Fields("ADVUSED").Value = 0
            End If
            If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                Rs5.Fields("PAIDAMT").Value = 0
            End If
            ' TXJN "Y" or "y" keeps UNTAXAMT out of both totals, and any other value, blank
            ' included, adds it. BRDPAY is the same sum without ADVREST, ADVUSED and PPAIDAMT.
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                ' MBEPAY is shipment minus discount, advances, the amount already received
                ' (PPAIDAMT) and deductions, plus subsidies.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value -
                         Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value +
                         Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value -
                         Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            Else
                ' Example: PSHAMT 1000, PDCNTAMT 50, UNTAXAMT 45, ADVREST 100, ADVUSED 0, PPAIDAMT
                ' 200, OTINA 10, OTINB 0, OTOUTA 5, OTOUTB 0 gives MBEPAY
                ' 1000-50+45-100-0-200-10+5 = 690 and BRDPAY 1000-50+45-10+5 = 990.
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value -
                         Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value -
                         Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value -
                         Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value +
                         Rs5.Fields("OTOUTB").Value
            End If
            ' A negative balance is floored at 0, so with PPAIDAMT 1000 in the example above
            ' MBEPAY would be -110 and becomes 0; BRDPAY is never floored.
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else
                MBEPAY = 0
            End If
            ' TBEPAY holds the number and CBEPAY the formatted text that ends up in Text118.
            TBEPAY = MBEPAY
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        Else
            ' This branch repeats the check and invoice loading of the first one but leaves ACFA,
            ' PKPI and PKBT untouched.
            If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                Me.Text10.Text = Rs5.Fields("CHKNBR").Value
                OCHKN = Rs5.Fields("CHKNBR").Value
            Else
                Me.Text10.Text = ""
                OCHKN = ""
            End If
            Me.Text10.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                Me.Text11.Text = Rs5.Fields("CHKAMT").Value
                OCHKA = Rs5.Fields("CHKAMT").Value
            Else
                Me.Text11.Text = ""
                OCHKA = 0
            End If
            Me.Text11.MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                Me.Text12.Text = Rs5.Fields("CHKBNK").Value
                OCHKB = Rs5.Fields("CHKBNK").Value
            Else
                Me.Text12.Text = ""
                OCHKB = ""
            End If
            Me.Text12.MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                Me.Text13.Text = Rs5.Fields("CHKACNT").Value
                OCHKC = Rs5.Fields("CHKACNT").Value
            Else
                Me.Text13.Text = ""
                OCHKC = ""
            End If
            Me.Text13.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                Me.Text14.Text = Rs5.Fields("CHKNB2").Value
                OCHKN2 = Rs5.Fields("CHKNB2").Value
            Else
                Me.Text14.Text = ""
                OCHKN2 = ""
            End If
            Me.Text14.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                Me.Text15.Text = Rs5.Fields("CHKAM2").Value
                OCHKA2 = Rs5.Fields("CHKAM2").Value
            Else
                Me.Text15.Text = ""
                OCHKA2 = 0
            End If
            Me.Text15.MaxLength = 10
            If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                Me.Text16.Text = Rs5.Fields("CHKBN2").Value
                OCHKB2 = Rs5.Fields("CHKBN2").Value
            Else
                Me.Text16.Text = ""
                OCHKB2 = ""
            End If
            Me.Text16.MaxLength = 12
            If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                Me.Text17.Text = Rs5.Fields("CHKACN2").Value
                OCHKC2 = Rs5.Fields("CHKACN2").Value
            Else
                Me.Text17.Text = ""
                OCHKC2 = ""
            End If
            Me.Text17.MaxLength = 14
            If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                Me.Text18.Text = Rs5.Fields("UNINVNBR").Value
            Else
                Me.Text18.Text = ""
            End If
            Me.Text18.MaxLength = 15
            ' The amounts are copied straight into N-prefixed variables with no DBNull test and
            ' nothing is written back, so this path depends on these fields and ADVUSED already
            ' holding numbers.
            NPSHA = Rs5.Fields("PSHAMT").Value
            MPSHA = Format(NPSHA, "###,###,##0.0")
            NPPAY = Rs5.Fields("PPAIDAMT").Value
            MPPAY = Format(NPPAY, "###,###,##0.0")
            ' MDNT stays blank here, so the discount caption never shows a rate, and the deduction
            ' and subsidy captions use fixed text instead of INARMK, INBRMK, OUTARMK and OUTBRMK.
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
            ' As in the first branch, PPAIDAMT, the amount already received, is subtracted from MBEPAY.
            ' BRDPAY still excludes it.
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value -
                         Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value - Rs5.Fields("OTINA").Value -
                         Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value -
                         Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
            Else
                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value -
                         Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("PPAIDAMT").Value -
                         Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value +
                         Rs5.Fields("OTOUTB").Value
                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value -
                         Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value +
                         Rs5.Fields("OTOUTB").Value
            End If
            If MBEPAY > 0 Then
                MBEPAY = MBEPAY
            Else
                MBEPAY = 0
            End If
            TBEPAY = MBEPAY
            CBEPAY = Format(TBEPAY, "###,###,##0.0")
        End If
        ' Label10–Label18 caption the nine entry rows, and Label19–Label118 the summary lines. The
        ' leading "-", "+" or "=" on each summary caption matches the sign that amount takes in
        ' MBEPAY when TXJN is not "Y".
        Me.Label10.Text = "票據號碼 1"
        Me.Label11.Text = "付款金額 1"
        Me.Label12.Text = "付款銀行 1"
        Me.Label13.Text = "銀行帳號 1"
        Me.Label14.Text = "票據號碼 2"
        Me.Label15.Text = "付款金額 2"
        Me.Label16.Text = "付款銀行 2"
        Me.Label17.Text = "銀行帳號 2"
        Me.Label18.Text = "統一發票編號"
        Me.Label19.Text = ">>出貨金額: "
        Me.Label110.Text = "- 折扣: " & MDNT & " "
        Me.Label111.Text = "+ 應稅 " & EUNIP & "% :"
        Me.Label112.Text = "- 預付款: "
        Me.Label113.Text = "- " & MINRA & ": "
        Me.Label114.Text = "- " & MINRB & ": "
        Me.Label115.Text = "+ " & MOURA & ": "
        Me.Label116.Text = "+ " & MOURB & ": "
        Me.Label117.Text = "- 已收貨款: "
        Me.Label118.Text = "= 應付總額: "
        ' Text19 and Text110 take their width from a MaxLength not set in this method; the summary
        ' loop later overwrites the widths of Text19–Text118 with a fixed 1350 anyway.
        Me.Text10.Width = ScrRate2 * 125 * Me.Text10.MaxLength
        Me.Text11.Width = ScrRate2 * 125 * Me.Text11.MaxLength
        Me.Text12.Width = ScrRate2 * 125 * Me.Text12.MaxLength
        Me.Text13.Width = ScrRate2 * 125 * Me.Text13.MaxLength
        Me.Text14.Width = ScrRate2 * 125 * Me.Text14.MaxLength
        Me.Text15.Width = ScrRate2 * 125 * Me.Text15.MaxLength
        Me.Text16.Width = ScrRate2 * 125 * Me.Text16.MaxLength
        Me.Text17.Width = ScrRate2 * 125 * Me.Text17.MaxLength
        Me.Text18.Width = ScrRate2 * 125 * Me.Text18.MaxLength
        Me.Text19.Width = ScrRate2 * 125 * Me.Text19.MaxLength
        Me.Text110.Width = ScrRate2 * 125 * Me.Text110.MaxLength
        ' Control names are built by concatenation, so K = 0..8 addresses Label10..Label18,
        ' Text10..Text18 and, via K + 20, the hint boxes Text120..Text128; rows are 300 units
        ' apart from 300, scaled by ScrRate vertically and ScrRate2 horizontally.
        For K As Integer = 0 To 8
            Me.Controls("Label1" & K).Visible = True
            Me.Controls("Label1" & K).Top = ScrRate * (300 + K * 300)
            Me.Controls("Label1" & K).Left = ScrRate2 * 3700
            Me.Controls("Label1" & K).Height = ScrRate * 300
            Me.Controls("Label1" & K).Width = ScrRate2 * 1900
            ' Entry boxes are editable only when AA is "2"; otherwise the loaded values are
            ' display-only.
            If AA = "2" Then
                Me.Controls("Text1" & K).Enabled = True
            Else
                Me.Controls("Text1" & K).Enabled = False
            End If
            Me.Controls("Text1" & K).Visible = True
            Me.Controls("Text1" & K).Top = Me.Controls("Label1" & K).Top
            Me.Controls("Text1" & K).Left = Me.Controls("Label1" & K).Left + Me.Controls("Label1" & K).Width
            Me.Controls("Text1" & K).Height = ScrRate * 300
            If K <= 8 Then
                Me.Controls("Text1" & (K + 20)).Visible = True
                Me.Controls("Text1" & (K + 20)).Top = Me.Controls("Text1" & K).Top
                ' Each hint box starts where its entry box ends and stretches to the 9600 edge, so
                ' its width follows the MaxLength-based entry width; at scale 1, Text10 at left
                ' 5600 with width 1750 puts Text120 at 7350 with width 2250.
                Me.Controls("Text1" & (K + 20)).Left = Me.Controls("Text1" & K).Left + Me.Controls("Text1" & K).Width
                Me.Controls("Text1" & (K + 20)).Height = Me.Controls("Text1" & K).Height
                Me.Controls("Text1" & (K + 20)).Width = ScrRate2 * 9600 - Me.Controls("Text1" & (K + 20)).Left
                Me.Controls("Text1" & (K + 20)).Enabled = False
            Else
                Me.Controls("Text1" & K).Width = ScrRate2 * 9600 - Me.Controls("Text1" & K).Left
            End If
        Next
        ' Text120 and Text122–Text127 quote the same 14, 12 and 14 character limits as the
        ' MaxLength of their entry boxes; Text128, beside the invoice box, is left blank.
        Me.Text120.Text = "最多 14 碼"
        Me.Text121.Text = "請輸數字"
        Me.Text122.Text = "12 碼, 中文只能 6 碼"
        Me.Text123.Text = "14 碼, 中文只能 7 碼"
        Me.Text124.Text = "最多 14 碼"
        Me.Text125.Text = "請輸數字"
        Me.Text126.Text = "12 碼, 中文只能 6 碼"
        Me.Text127.Text = "14 碼, 中文只能 7 碼"
        Me.Text128.Text = ""

        ' Text129 and Text130 sit side by side 350 units below the invoice row, inside the gap
        ' before the summary rows start at 900; both are disabled and only report settings.
        Me.Text129.Visible = True
        Me.Text129.Enabled = False
        Me.Text129.Top = Label18.Top + ScrRate * 350
        Me.Text129.Left = ScrRate2 * 4400
        Me.Text129.Height = ScrRate * 300
        Me.Text129.Width = ScrRate2 * 1500
        ' Same "Y"/"y" test as the sums, so Text129 always names the mode that produced the
        ' totals.
        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
            Me.Text129.Text = "應稅分開付"
        Else
            Me.Text129.Text = "應稅一起付"
        End If
        Me.Text130.Visible = True
        Me.Text130.Enabled = False
        Me.Text130.Top = Label18.Top + ScrRate * 350
        Me.Text130.Left = ScrRate2 * 7300
        Me.Text130.Height = ScrRate * 300
        Me.Text130.Width = ScrRate2 * 1500
        ' Text130 gets the first wording when SOMP is "J" or SORM is "1", and the second for every
        ' other combination.
        If SOMP = "J" Then
            Me.Text130.Text = "數單一起付"
        Else
            If Trim(SORM) = "1" Then
                Me.Text130.Text = "數單一起付"
            Else
                Me.Text130.Text = "一單一單付"
            End If
        End If

        ' Summary lines pair up two per row: odd K sits at left 3700 and even K at 6600. Because
        ' (K-8)*300 and (K-9)*300 give the same offset for each pair, K = 9 and 10 share the row
        ' 900 below Label18, K = 11 and 12 the row at 1500, up to 3300 for K = 17 and 18.
        For K As Integer = 9 To 18
            Me.Controls("Label1" & K).Visible = True
            If (K = 9) Or (K = 11) Or (K = 13) Or (K = 15) Or (K = 17) Then
                Me.Controls("Label1" & K).Top = Label18.Top + ScrRate * 600 + ScrRate * (K - 8) * 300
                Me.Controls("Label1" & K).Left = ScrRate2 * 3700
                Me.Controls("Label1" & K).Width = ScrRate2 * 1500
                Me.Controls("Label1" & K).Height = ScrRate * 300
            End If
            If (K = 10) Or (K = 12) Or (K = 14) Or (K = 16) Or (K = 18) Then
                Me.Controls("Label1" & K).Top = Label18.Top + ScrRate * 600 + ScrRate * (K - 9) * 300
                Me.Controls("Label1" & K).Left = ScrRate2 * 6600
                Me.Controls("Label1" & K).Width = ScrRate2 * 1500
                Me.Controls("Label1" & K).Height = ScrRate * 300
            End If
            Me.Controls("Text1" & K).Visible = True
            Me.Controls("Text1" & K).Enabled = False
            Me.Controls("Text1" & K).Top = Me.Controls("Label1" & K).Top
            ' The value box starts 1500 units right of its label, exactly the label width, and is
            ' always disabled because these are computed figures.
            Me.Controls("Text1" & K).Left = Me.Controls("Label1" & K).Left + ScrRate2 * 1500
            Me.Controls("Text1" & K).Height = ScrRate * 300
            Me.Controls("Text1" & K).Width = ScrRate2 * 1350
        Next
        ' The formatted strings fill the summary boxes in caption order; Text111 shows MINVTXA
        ' even when TXJN is "Y" and the tax is left out of the total.
        Me.Text19.Text = MPSHA
        Me.Text110.Text = MDNTA
        Me.Text111.Text = MINVTXA
        Me.Text112.Text = MADVR
        Me.Text113.Text = MINAA
        Me.Text114.Text = MINAB
        Me.Text115.Text = MOUAA
        Me.Text116.Text = MOUAB
        Me.Text117.Text = MPPAY
        Me.Text118.Text = CBEPAY
    End Sub

End Class
