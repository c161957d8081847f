' Handles a click in List2 by finding the matching Rs5 record and laying out a read-only panel of
' its values on the form. The hidden List1 is kept index-aligned with List2 and supplies the
' record number used in the search. When PRTFORM is "CAC", seventeen invoice fields of that one
' record are shown. Otherwise cheque details are shown with a payment summary. That summary covers
' one record when SORM is "2", or every record sharing the record's CODE otherwise. Results are
' also left in form-level variables (M*, N*, O*, TBEPAY, CBEPAY and others), and missing amounts
' in the single-record path are written back to the database as defaults.
Imports ADODB


Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches resize the form, repeat the same Find on ITMREC, and do nothing more when no
    ''' record matches.
    ''' </summary>
    Private Sub List2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.Click

        ' ScrRate scales vertical sizes and ScrRate2 horizontal ones, so the form becomes 9600 by
        ' 7200 base units at the top-left corner, whatever the screen scale.
        Top = ScrRate * 0
        Left = ScrRate2 * 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        List1.Visible = False
        List2.Visible = True
        ' "CAC" selects the invoice-detail view; any other PRTFORM value selects the payment view
        ' in the Else branch.
        If PRTFORM = "CAC" Then


            ' List1 holds record keys in the same order as the captions in List2, so matching
            ' SelectedIndex turns the clicked caption into its key.
            List1.SelectedIndex = List2.SelectedIndex
            ' Val reads leading digits only, so a List1 entry such as "123 A" gives 123 and a
            ' non-numeric entry gives 0.
            PiRec = Val(List1.Text)
            ' Requery reloads Rs5 so the search sees current data. Find then starts at the first
            ' record (start 1, skip 0) and moves forward, leaving EOF set when no ITMREC matches.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then

            Else

                ' Lays out 17 label/text rows. Row Lti sits at 300 + 300*Lti base units, so row 0
                ' is at 300 and row 16 at 5100. Each text box starts at 3700 + 1900 = 5600 and
                ' stretches to the 9600 right edge, a width of 4000.
                For Lti = 0 To 16
                    Label1(Lti).Visible = True
                    Label1(Lti).Top = ScrRate * (300 + Lti * 300)
                    Label1(Lti).Left = ScrRate2 * 3700
                    Label1(Lti).Height = ScrRate * 300
                    Label1(Lti).Width = ScrRate2 * 1900
                    ' The boxes are disabled, so this view only displays values and the user
                    ' cannot edit them.
                    Text1(Lti).Enabled = False
                    Text1(Lti).Visible = True
                    Text1(Lti).Top = Label1(Lti).Top
                    Text1(Lti).Left = Label1(Lti).Left + Label1(Lti).Width
                    Text1(Lti).Height = ScrRate * 300
                    Text1(Lti).Width = ScrRate2 * 9600 - Text1(Lti).Left
                Next

                ' The captions name the invoice percentage, an optional fixed invoice amount, a
                ' no-invoice mark, two deduction name/amount pairs, two subsidy name/amount pairs,
                ' the shipment amount, the discount, the net, tax and total invoice amounts, and
                ' the invoice number.
                Label1(0).Text = "發票開百分之幾"
                Label1(1).Text = "或者開多少金額"
                Label1(2).Text = "不開發票註記"
                Label1(3).Text = "扣除費用名目一"
                Label1(4).Text = "扣除費用金額一"
                Label1(5).Text = "扣除費用名目二"
                Label1(6).Text = "扣除費用金額二"
                Label1(7).Text = "貼補費用名目一"
                Label1(8).Text = "貼補費用金額一"
                Label1(9).Text = "貼補費用名目二"
                Label1(10).Text = "貼補費用金額二"
                Label1(11).Text = "本批出貨金額"
                Label1(12).Text = "折扣及折扣額"
                Label1(13).Text = "應開發票淨額"
                Label1(14).Text = "發票營業稅額"
                Label1(15).Text = "應開發票總額"
                Label1(16).Text = "統一發票編號"
                ' Each field is copied only when not DBNull; a null leaves the box empty. This
                ' avoids assigning DBNull to a Text property.
                If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text1(0).Text = ""
                End If


                ' Row 1 and row 13 are both filled from UNNETAMT.
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                    Text1(1).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(1).Text = ""
                End If

                If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then
                    Text1(2).Text = Rs5.Fields("TFRMRK").Value
                Else
                    Text1(2).Text = ""
                End If

                If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                    Text1(3).Text = Rs5.Fields("INARMK").Value
                Else
                    Text1(3).Text = ""
                End If
                If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
                    Text1(4).Text = Rs5.Fields("OTINA").Value
                Else
                    Text1(4).Text = ""
                End If


                If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                    Text1(5).Text = Rs5.Fields("INBRMK").Value
                Else
                    Text1(5).Text = ""
                End If

                If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
                    Text1(6).Text = Rs5.Fields("OTINB").Value
                Else
                    Text1(6).Text = ""
                End If

                If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                    Text1(7).Text = Rs5.Fields("OUTARMK").Value
                Else
                    Text1(7).Text = ""
                End If


                If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
                    Text1(8).Text = Rs5.Fields("OTOUTA").Value
                Else
                    Text1(8).Text = ""
                End If
                If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                    Text1(9).Text = Rs5.Fields("OUTBRMK").Value
                Else
                    Text1(9).Text = ""
                End If


                If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
                    Text1(10).Text = Rs5.Fields("OTOUTB").Value
                Else
                    Text1(10).Text = ""
                End If


                If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                    Text1(11).Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text1(11).Text = ""
                End If


                ' Both the discount rate and the discount amount must be present. They are then
                ' joined as "rate  =  amount", so DSCNT 5 and PDCNTAMT 250 display as "5  =  250";
                ' if either is null the row is blank.
                If IsDBNull(Rs5.Fields("DSCNT").Value) = False And IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False Then
                    Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text1(12).Text = ""
                End If


                If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                    Text1(13).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(13).Text = ""
                End If

                If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then
                    Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
                Else
                    Text1(14).Text = ""
                End If

                If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then
                    Text1(15).Text = Rs5.Fields("UNINVAMT").Value
                Else
                    Text1(15).Text = ""
                End If

                If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
                    Text1(16).Text = Rs5.Fields("UNINVNBR").Value
                Else
                    Text1(16).Text = ""
                End If


                ' A 15-character limit on the invoice-number box, the same limit the payment view
                ' gives its invoice row.
                Text1(16).MaxLength = 15


            End If
        Else
            ' Same key lookup as the CAC branch. The found record then feeds the payment view
            ' below.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then


            Else

                ' MFA holds the record's CODE, the key for the group walk when SORM is not "2".
                ' SOMP holds PAIDMRK, which later picks the payment-mode caption.
                MFA = Rs5.Fields("CODE").Value
                SOMP = Rs5.Fields("PAIDMRK").Value
                TBEPAY = 0
                ' SORM "2" builds the summary from this single record. Any other value sums every
                ' record with the same CODE.
                If Trim(SORM) = "2" Then

                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value

                    ' Each cheque field is shown and also copied into an O* variable, with "" or 0
                    ' when null, so the loaded values stay available after the boxes change.
                    ' MaxLength caps each box: 14 for numbers and accounts, 10 for amounts, 12 for
                    ' banks.
                    If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                        Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    Text1(0).MaxLength = 14

                    If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                        Text1(1).Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    Text1(1).MaxLength = 10

                    If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                        Text1(2).Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    Text1(2).MaxLength = 12

                    If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                        Text1(3).Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    Text1(3).MaxLength = 14


                    If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                        Text1(4).Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    Text1(4).MaxLength = 14

                    If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                        Text1(5).Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    Text1(5).MaxLength = 10

                    If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                        Text1(6).Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    Text1(6).MaxLength = 12

                    If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                        Text1(7).Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    Text1(7).MaxLength = 14

                    If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
                        Text1(8).Text = Rs5.Fields("UNINVNBR").Value
                    Else
                        Text1(8).Text = ""
                    End If
                    Text1(8).MaxLength = 15

                    ' AndAlso matters here: the <> 0 test runs only after the field is known not
                    ' to be DBNull. A null or zero amount becomes the formatted text "0.0" and the
                    ' field is set to 0. The mask "###,###,##0.0" turns 1234567.89 into
                    ' "1,234,567.9".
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


                    ' A non-zero discount rate is shown with one or two decimals and a percent
                    ' sign, so 5 becomes "5.0%" and 7.25 becomes "7.25%". A null or zero rate
                    ' leaves no percentage text and stores 0.
                    If IsDBNull(Rs5.Fields("DSCNT").Value) = False AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                        MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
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

                    ' The deduction and subsidy names are only copied, with "" for null. Unlike
                    ' the amounts, nothing is written back for them.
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

                    ' A missing or zero invoice percentage defaults to 100. It is stored as 100
                    ' and shown as "100.0" in the tax caption.
                    If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' ADVUSED and PAIDAMT are not displayed but are zero-filled like the others,
                    ' so the sums below read numbers rather than DBNull.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                        Rs5.Fields("PAIDAMT").Value = 0
                    End If

                    ' Update saves all the defaults written above to the database, so opening the
                    ' record in this view changes its stored nulls into zeros (and 100 for the
                    ' invoice percentage).
                    Rs5.Update()


                    ' TXJN "Y" or "y" leaves tax out of what is owed; any other value adds
                    ' UNTAXAMT. Example: PSHAMT 1000, PDCNTAMT 50, UNTAXAMT 47.5, ADVREST 100,
                    ' ADVUSED 0, OTINA 20, OTOUTA 10, the rest 0. Without "Y", MBEPAY =
                    ' 1000-50+47.5-100-20+10 = 887.5. With "Y" it is 840.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        ' BRDPAY is the same sum without the two advance terms, so it is 987.5 in
                        ' the example.
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' A negative balance, such as advances larger than the amount owed, is clamped
                    ' to 0 before payments are subtracted.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    ' TBEPAY was set to 0 above, so this is the clamped balance minus what was
                    ' already paid. Paying 300 in the example leaves 587.5, shown as "587.5".
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else

                    ' The group path shows the clicked record's cheque fields exactly as the
                    ' single-record path does. Only the summary amounts differ.
                    If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                        Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    Text1(0).MaxLength = 14

                    If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                        Text1(1).Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    Text1(1).MaxLength = 10

                    If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                        Text1(2).Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    Text1(2).MaxLength = 12

                    If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                        Text1(3).Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    Text1(3).MaxLength = 14


                    If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                        Text1(4).Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    Text1(4).MaxLength = 14

                    If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                        Text1(5).Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    Text1(5).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                        Text1(6).Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    Text1(6).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                        Text1(7).Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    Text1(7).MaxLength = 14
                    If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
                        Text1(8).Text = Rs5.Fields("UNINVNBR").Value
                    Else
                        Text1(8).Text = ""
                    End If
                    Text1(8).MaxLength = 15
                    ' The N* running totals, TBEPAY and GBEPAY start at zero before the group
                    ' walk. EUNIP is emptied because no single invoice percentage applies to a
                    ' group.
                    NPSHA = 0
                    NPPAY = 0
                    NDNT = 0
                    NDNTA = 0
                    NPPAY = 0
                    NADVR = 0
                    NINAA = 0
                    NINAB = 0
                    NOUAA = 0
                    NOUAB = 0
                    NINVNEA = 0
                    NINVTXA = 0
                    TBEPAY = 0
                    GBEPAY = 0
                    EUNIP = ""

                    ' The Requery discards the Find position. Seek works on the current Index,
                    ' here CODE, and adSeekFirstEQ moves to the first record whose CODE equals
                    ' MFA.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF = False Then


                        ' OFA holds the group's CODE. The index keeps equal codes adjacent, so the
                        ' loop stops at the first record with a different code or at EOF. On the
                        ' first pass MFA always equals OFA.
                        OFA = Rs5.Fields("CODE").Value
                        Do
                            MFA = Rs5.Fields("CODE").Value
                            ACFA = MFA
                            PKPI = Rs5.Fields("PINUMBER").Value
                            PKBT = Rs5.Fields("PKNO").Value
                            If MFA = OFA Then
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' The advance credited for each record is capped at what that
                                    ' record owes. With advances of 100 and 987.5 owed, 100 is
                                    ' added; with advances of 1200, only 987.5 is added.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                Else
                                    ' The same cap applies when tax is paid together, except the
                                    ' amount owed includes UNTAXAMT.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                End If

                                NINAA = NINAA + Rs5.Fields("OTINA").Value
                                NINAB = NINAB + Rs5.Fields("OTINB").Value
                                NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value

                                ' The per-record balance uses the same formulas as the
                                ' single-record path and is clamped to 0 in the same way.
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                Else
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                                If MBEPAY > 0 Then
                                    MBEPAY = MBEPAY
                                Else
                                    MBEPAY = 0
                                End If
                                ' TBEPAY adds each record's clamped balance minus its paid amount.
                                ' GBEPAY adds the clamped balances before payments are taken off.
                                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                GBEPAY = GBEPAY + MBEPAY


                                ' Moving forward before the EOF check means the last record of the
                                ' recordset still counts, and the loop leaves before reading
                                ' fields past the end.
                                Rs5.MoveNext()

                                If Rs5.EOF Then Exit Do

                            Else
                                Exit Do

                            End If

                        Loop


                        ' The totals are formatted for display. The deduction and subsidy captions
                        ' become generic numbered names, because each record can carry its own
                        ' names. MDNT is blanked so the discount caption shows no rate for the
                        ' group.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        MDNT = ""
                        MDNTA = Format(NDNTA, "###,###,##0.0")
                        MADVR = Format(NADVR, "###,###,##0.0")
                        MINRA = "扣除額 1"
                        MINRB = "扣除額 2"
                        MINAA = Format(NINAA, "###,###,##0.0")
                        MINAB = Format(NINAB, "###,###,##0.0")
                        MOURA = "補貼額 1"
                        MOURB = "補貼額 2"
                        MOUAA = Format(NOUAA, "###,###,##0.0")
                        MOUAB = Format(NOUAB, "###,###,##0.0")
                        MINVNEA = Format(NINVNEA, "###,###,##0.0")
                        MINVTXA = Format(NINVTXA, "###,###,##0.0")
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")

                    End If


                End If
                ' Rows 0 to 8 hold two cheques (number, amount, bank, account) and the invoice
                ' number. Captions 9 to 18 read as a running formula: shipment, minus discount,
                ' plus tax, minus advance, minus two deductions, plus two subsidies, minus paid,
                ' equals total due.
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
                ' MDNT is appended directly, so a single record with rate 5 reads "- 折扣: 5.0% ".
                ' In group mode no rate is shown.
                Label1(10).Text = "- 折扣: " & MDNT & " "
                ' EUNIP gives the invoice percentage, such as "100.0", in the single-record path,
                ' and is empty in group mode.
                Label1(11).Text = "+ 應稅 " & EUNIP & "% :"

                Label1(12).Text = "- 預付款: "
                Label1(13).Text = "- " & MINRA & ": "
                Label1(14).Text = "- " & MINRB & ": "
                Label1(15).Text = "+ " & MOURA & ": "
                Label1(16).Text = "+ " & MOURB & ": "
                Label1(17).Text = "- 已付貨款: "
                Label1(18).Text = "= 應付總額: "

                ' Rows 0 to 8 follow the same 300-unit spacing as the CAC view. Each box is 125
                ' units wide per allowed character, so MaxLength 14 gives 1750. Text1(Lti + 20) is
                ' a disabled hint box placed right after it and filled to the 9600 edge.
                For Lti = 0 To 8
                    Label1(Lti).Visible = True
                    Label1(Lti).Top = ScrRate * (300 + Lti * 300)
                    Label1(Lti).Left = ScrRate2 * 3700
                    Label1(Lti).Height = ScrRate * 300
                    Label1(Lti).Width = ScrRate2 * 1900
                    Text1(Lti).Enabled = False
                    Text1(Lti).Visible = True
                    Text1(Lti).Top = Label1(Lti).Top
                    Text1(Lti).Left = Label1(Lti).Left + Label1(Lti).Width
                    Text1(Lti).Height = ScrRate * 300
                    If Lti <= 8 Then
                        ' This width depends on MaxLength, so every box from 0 to 8 must have its
                        ' MaxLength set above before the layout runs.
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

                ' These hint boxes show the input limits for the eight cheque rows, including
                ' reduced counts for Chinese text. The invoice row's hint, box 28, is empty.
                Text1(20).Text = "最多 14 碼"
                Text1(21).Text = "請輸數字"
                Text1(22).Text = "12 碼, 中文只能 6 碼"
                Text1(23).Text = "14 碼, 中文只能 7 碼"
                Text1(24).Text = "最多 14 碼"
                Text1(25).Text = "請輸數字"
                Text1(26).Text = "12 碼, 中文只能 6 碼"
                Text1(27).Text = "14 碼, 中文只能 7 碼"
                Text1(28).Text = ""

                ' Text1(29) and Text1(30) are two indicator boxes 350 units below the invoice row,
                ' at 4400 and 7300 across. One shows how tax is paid, the other whether orders are
                ' paid singly or together.
                Text1(29).Visible = True
                Text1(29).Enabled = False
                Text1(29).Top = Label1(8).Top + ScrRate * 350
                Text1(29).Left = ScrRate2 * 4400
                Text1(29).Height = ScrRate * 300
                Text1(29).Width = ScrRate2 * 1500

                ' The caption follows the same TXJN test that chose the balance formula, so it
                ' shows whether tax was left out or added.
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
                ' A PAIDMRK of "J", or SORM "1", shows the several-orders-together caption. Every
                ' other case shows one-order-at-a-time.
                If SOMP = "J" Then
                    Text1(30).Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        Text1(30).Text = "數單一起付"
                    Else
                        Text1(30).Text = "一單一單付"

                    End If
                End If

                ' Captions 9 to 18 form a two-column grid below the invoice row. Odd indices go in
                ' the left column at 3700 and even ones in the right at 6600. Using (Lti - 8) for
                ' odd and (Lti - 9) for even puts each pair on one row, 600 units apart.
                For Lti = 9 To 18
                    Label1(Lti).Visible = True
                    If Lti = 9 Or Lti = 11 Or Lti = 13 Or Lti = 15 Or Lti = 17 Then
                        ' Row 8 sits at 2700, so label 9 sits at 2700 + 600 + 300 = 3600. Label 11
                        ' is at 4200 and label 17 at 6000.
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
                    ' Each value box starts right after its 1500-wide label and is 1350 wide. The
                    ' right column therefore ends at 6600 + 1500 + 1350 = 9450, inside the 9600
                    ' form width.
                    Text1(Lti).Left = (Label1(Lti).Left + ScrRate2 * 1500)
                    Text1(Lti).Height = ScrRate * 300
                    Text1(Lti).Width = ScrRate2 * 1350
                Next
                ' Each box gets the formatted value for its caption. Box 11 shows the invoice tax
                ' total and box 18 shows CBEPAY, the balance still due.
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


            End If
        End If
    End Sub

End Class
