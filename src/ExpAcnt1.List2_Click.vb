' Finds the record for the item clicked in List2 in the Rs5 recordset and shows it on the resized
' form as rows of label and read-only text-box pairs. When PRTFORM is "CAC" it shows sixteen
' invoice and fee fields taken straight from the record. Otherwise it shows two cheque blocks, the
' invoice number and a two-column summary of the amount owed. In that summary SORM "2" works on
' the single selected record and writes defaults for its null amounts back to it, while any other
' SORM seeks every record with the selected record's CODE and totals them. The results stay in
' variables declared outside this handler (M*, OCHK*, N*, TBEPAY, GBEPAY, BRDPAY), so they outlast
' the click.
Imports ADODB
Imports System.DirectoryServices
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' List1 and List2 are kept parallel: the user clicks List2, and the List1 entry at the same
    ''' index holds text whose leading number is the ITMREC key. Both lists must therefore hold the
    ''' same number of items in the same order.
    ''' </summary>
    Private Sub List2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.Click
        ' Positions use design coordinates scaled by ScrRate vertically and ScrRate2 horizontally.
        ' The 9600 width set here is also the right edge that the full-width text boxes below
        ' stretch to.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' List1 stays hidden because only its text is used, as the source of the record key.
        List1.Visible = False : List2.Visible = True
        ' CAC layout: a read-only view of the invoice split and of the fee fields, each filled
        ' directly from Rs5.
        If PRTFORM = "CAC" Then 'CAC FORMAT
            ' Syncing the index makes List1.Text the entry paired with the clicked item. Val keeps
            ' only the leading number, so "57 ..." gives PiRec 57 and text with no leading number
            ' gives 0.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery reloads Rs5 so the search sees current rows. Find then scans forward from
            ' the first record (start bookmark 1) with no rows skipped, and it compares ITMREC as
            ' quoted text, for example ITMREC='57'.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            ' When there is no match the cursor is at EOF. The form has already been resized, but
            ' no rows are laid out or filled.
            If Rs5.EOF = True Then
                Exit Sub
            End If
            Dim X As Integer
            ' Sixteen rows pair "Label1" & X with "Text1" & X, so X = 10 names Label110; each name
            ' must exist in the form's Controls collection. Row tops run 300 + X*300, from 300 for
            ' X = 0 to 4800 for X = 15. The boxes start where the labels end (3700 + 1900 = 5600)
            ' and fill to 9600, a width of 4000.
            For X = 0 To 15
                Controls("Label1" & X).Visible = True
                Controls("Label1" & X).Top = ScrRate * (300 + X * 300)
                Controls("Label1" & X).Left = ScrRate2 * 3700
                Controls("Label1" & X).Height = ScrRate * 300
                Controls("Label1" & X).Width = ScrRate2 * 1900
                ' The boxes are disabled, so this layout only displays values.
                Controls("Text1" & X).Enabled = False
                Controls("Text1" & X).Visible = True
                Controls("Text1" & X).Top = Controls("Label1" & X).Top
                Controls("Text1" & X).Left = Controls("Label1" & X).Left + Controls("Label1" & X).Width
                Controls("Text1" & X).Height = ScrRate * 300
                Controls("Text1" & X).Width = ScrRate2 * 9600 - Controls("Text1" & X).Left
            Next
            ' The captions read, in order: invoice percentage, or invoice amount, no-invoice mark,
            ' two pairs of deduction name and amount, two pairs of subsidy name and amount,
            ' shipment amount, discount, invoice net, tax and invoice total.
            Label10.Text = "發票開百分之幾"
            Label11.Text = "或者開多少金額"
            Label12.Text = "不開發票註記"
            Label13.Text = "扣除費用名目一"
            Label14.Text = "扣除費用金額一"
            Label15.Text = "扣除費用名目二"
            Label16.Text = "扣除費用金額二"
            Label17.Text = "貼補費用名目一"
            Label18.Text = "貼補費用金額一"
            Label19.Text = "貼補費用名目二"
            Label110.Text = "貼補費用金額二"
            Label111.Text = "本批出貨金額"
            Label112.Text = "折扣及折扣額"
            Label113.Text = "應開發票淨額"
            Label114.Text = "發票營業稅額"
            Label115.Text = "應開發票總額"
            ' Each null field becomes an empty box; a non-null value is converted to text on
            ' assignment. UNNETAMT fills both Text11 and Text113.
            If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                Text10.Text = Rs5.Fields("UNPCNT").Value
            Else
                Text10.Text = ""
            End If
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                Text11.Text = Rs5.Fields("UNNETAMT").Value
            Else
                Text11.Text = ""
            End If
            If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then
                Text12.Text = Rs5.Fields("TFRMRK").Value
            Else
                Text12.Text = ""
            End If
            If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                Text13.Text = Rs5.Fields("INARMK").Value
            Else
                Text13.Text = ""
            End If
            If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
                Text14.Text = Rs5.Fields("OTINA").Value
            Else
                Text14.Text = ""
            End If
            If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                Text15.Text = Rs5.Fields("INBRMK").Value
            Else
                Text15.Text = ""
            End If
            If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
                Text16.Text = Rs5.Fields("OTINB").Value
            Else
                Text16.Text = ""
            End If
            If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                Text17.Text = Rs5.Fields("OUTARMK").Value
            Else
                Text17.Text = ""
            End If
            If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
                Text18.Text = Rs5.Fields("OTOUTA").Value
            Else
                Text18.Text = ""
            End If
            If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                Text19.Text = Rs5.Fields("OUTBRMK").Value
            Else
                Text19.Text = ""
            End If
            If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
                Text110.Text = Rs5.Fields("OTOUTB").Value
            Else
                Text110.Text = ""
            End If
            If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                Text111.Text = Rs5.Fields("PSHAMT").Value
            Else
                Text111.Text = ""
            End If
            ' The discount shows as "rate  =  amount" only when both fields are present. If either
            ' is null the whole box is blank.
            If IsDBNull(Rs5.Fields("DSCNT").Value) = False And IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False Then
                Text112.Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
            Else
                Text112.Text = ""
            End If
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                Text113.Text = Rs5.Fields("UNNETAMT").Value
            Else
                Text113.Text = ""
            End If
            If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then
                Text114.Text = Rs5.Fields("UNTAXAMT").Value
            Else
                Text114.Text = ""
            End If
            If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then
                Text115.Text = Rs5.Fields("UNINVAMT").Value
            Else
                Text115.Text = ""
            End If
        Else
            ' Summary layout. It starts with the same lookup as the CAC branch and the same exit
            ' when the key is not found.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF = True Then
                Exit Sub
            End If
            ' MFA keeps the record's CODE for the group seek below. SOMP keeps PAIDMRK, which
            ' later picks the payment-mode caption. TBEPAY is reset because both SORM paths add to
            ' it.
            MFA = Rs5.Fields("CODE").Value
            SOMP = Rs5.Fields("PAIDMRK").Value
            TBEPAY = 0
            ' SORM "2": the balance is worked out for the selected record alone.
            If Trim(SORM) = "2" Then 'SO
                ACFA = Rs5.Fields("CODE").Value
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                ' Each cheque field is shown and also copied into an OCHK* variable. A null text
                ' copies as "" and a null amount as 0. The MaxLength values (number 14, amount 10,
                ' bank 12, account 14) match the MaxLen table and the hint texts below.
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
                ' The invoice number row allows 15 characters.
                If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                    Text18.Text = Rs5.Fields("UNIVNBR").Value
                Else
                    Text18.Text = ""
                End If
                Text18.MaxLength = 15
                ' Amounts are formatted with thousands separators and one decimal, so 12345.67
                ' becomes "12,345.7". A null or zero amount also stores 0 back into the record
                ' field, so the balance arithmetic below reads numbers.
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
                ' "#0.0#" keeps one or two decimals: 5 shows as "5.0%" and 12.25 as "12.25%". With
                ' no discount MDNT is blank, and the discount caption shows no rate.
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
                ' These remark texts become the deduction and subsidy captions in the summary. A
                ' null remark gives an empty caption.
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
                ' A null or zero taxable percentage defaults to 100, both on screen ("100.0") and
                ' in the record.
                If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                    EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                Else
                    EUNIP = Format(100, "###,###,##0.0")
                    Rs5.Fields("UNPCNT").Value = 100
                End If
                ' ADVUSED must be a number because both balance formulas subtract it.
                If IsDBNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
                If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0
                ' Update saves every default set above to the data source. Selecting a record can
                ' therefore change it even when the user edits nothing.
                Rs5.Update()
                ' With TXJN "Y" or "y" the tax is left out of the amount due; otherwise UNTAXAMT
                ' is added. BRDPAY is the same sum without the two advance fields. Example: PSHAMT
                ' 10000, PDCNTAMT 500, UNTAXAMT 475, ADVREST 2000, OTINA 100, OTOUTA 50, others 0.
                ' Without "Y": MBEPAY = 7925 and BRDPAY = 9925. With "Y": MBEPAY = 7450 and BRDPAY
                ' = 9450.
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                Else
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                End If
                ' Advances larger than the amount clamp the due to 0 rather than making it
                ' negative.
                If MBEPAY > 0 Then
                    MBEPAY = MBEPAY
                Else
                    MBEPAY = 0
                End If
                ' PPAIDAMT is subtracted after the clamp, so TBEPAY goes negative when more was
                ' paid than was due. Continuing the example with PPAIDAMT 3000: 7925 - 3000 =
                ' 4925, shown as "4,925.0".
                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                CBEPAY = Format(TBEPAY, "###,###,##0.0")
            Else
                ' Grouped path. The cheque fields still come from the selected record only; the
                ' amounts are totals over every record with its CODE.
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
                If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                    Text18.Text = Rs5.Fields("UNIVNBR").Value
                Else
                    Text18.Text = ""
                End If
                Text18.MaxLength = 15
                ' The accumulators start from zero. EUNIP is blank, so the tax caption shows no
                ' percentage for a group.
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
                ' Requery drops the position left by Find. Index "CODE" with Seek then places the
                ' cursor on the first record whose CODE equals MFA. This needs a recordset whose
                ' provider supports indexes.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                ' If Seek finds nothing, the M* strings and CBEPAY keep whatever they held before
                ' this click and are displayed as such. OFA fixes the group's code. Rows in CODE
                ' order are contiguous, so the loop stops at the first row with another code or at
                ' EOF.
                If Rs5.EOF = False Then
                    OFA = Rs5.Fields("CODE").Value
                    Do While Rs5.EOF = False
                        MFA = Rs5.Fields("CODE").Value
                        ACFA = MFA
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        If MFA = OFA Then
                            NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                            NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                            NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then 'TX JN
                                ' Each record's advances count only up to that record's amount
                                ' before advances, the same sum as BRDPAY. A base of 9925 with
                                ' advances of 12000 adds 9925; advances of 1500 add 1500.
                                If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                    NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                Else
                                    NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                            Else
                                If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                    NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                Else
                                    NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                            End If
                            ' The deduction, subsidy, net and tax amounts are summed over the
                            ' group as they are.
                            NINAA = NINAA + Rs5.Fields("OTINA").Value
                            NINAB = NINAB + Rs5.Fields("OTINB").Value
                            NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                            NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                            NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                            NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                            ' This is the same per-record balance as the single path, clamped at 0
                            ' for each record. TBEPAY subtracts each record's PPAIDAMT; GBEPAY
                            ' sums the dues without payments. Two records due 7925 and -300
                            ' (clamped to 0), with 3000 paid on the first, give TBEPAY 4925 and
                            ' GBEPAY 7925.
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
                            TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                            GBEPAY = GBEPAY + MBEPAY
                            ' The explicit EOF exit keeps the next pass from reading fields past
                            ' the last record.
                            Rs5.MoveNext()
                            If Rs5.EOF = True Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                    ' The group totals get the same number format. The per-record remarks give way
                    ' to fixed captions: deduction 1 and 2, subsidy 1 and 2.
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
            ' The captions cover nine input rows (two cheques of number, amount, bank and account,
            ' then the invoice number). The summary captions follow the formula order: amount,
            ' minus discount, plus tax at EUNIP%, minus advances, minus two deductions, plus two
            ' subsidies, minus paid, equals total due.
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
            Label110.Text = "- 折扣: " & MDNT & " "
            Label111.Text = "+ 應稅 " & EUNIP & "% :"
            Label112.Text = "- 預付款: "
            Label113.Text = "- " & MINRA & ": "
            Label114.Text = "- " & MINRB & ": "
            Label115.Text = "+ " & MOURA & ": "
            Label116.Text = "+ " & MOURB & ": "
            Label117.Text = "- 已付貨款: "
            Label118.Text = "= 應付總額: "
            ' MaxLen per row mirrors the MaxLength set on Text10 to Text18: 14, 10, 12, 14 twice,
            ' then 15 for row 8.
            Lti = 0
            ' Rows 0 to 8 use the CAC row geometry, tops 300 to 2700, so Label18.Top is the base
            ' for everything placed below. Each input box gets a hint box named with Lti + 20, so
            ' row 0 pairs Text10 with Text120.
            Do While Lti <= 8
                If Lti = 0 Or Lti = 3 Or Lti = 4 Or Lti = 7 Then
                    MaxLen = 14
                End If
                If Lti = 1 Or Lti = 5 Then
                    MaxLen = 10
                End If
                If Lti = 8 Then
                    MaxLen = 15
                End If
                If Lti = 2 Or Lti = 6 Then
                    MaxLen = 12
                End If
                Controls("Label1" & Lti).Visible = True
                Controls("Label1" & Lti).Top = ScrRate * (300 + Lti * 300)
                Controls("Label1" & Lti).Left = ScrRate2 * 3700
                Controls("Label1" & Lti).Height = ScrRate * 300
                Controls("Label1" & Lti).Width = ScrRate2 * 1900
                Controls("Text1" & Lti).Enabled = False
                Controls("Text1" & Lti).Visible = True
                Controls("Text1" & Lti).Top = Controls("Label1" & Lti).Top
                Controls("Text1" & Lti).Left = Controls("Label1" & Lti).Left + Controls("Label1" & Lti).Width
                Controls("Text1" & Lti).Height = ScrRate * 300
                If Lti <= 8 Then
                    ' The first box's width follows its field length: 125 * MaxLen gives 1,250
                    ' for 10 characters and 1,875 for 15. The hint box beside it takes the rest
                    ' of the width up to 9600.
                    Controls("Text1" & Lti).Width = ScrRate2 * 125 * MaxLen
                    ' The hint box starts where the input box ends and is disabled, so it only
                    ' displays its guidance.
                    Controls("Text1" & (Lti + 20)).Visible = True
                    Controls("Text1" & (Lti + 20)).Top = Controls("Text1" & Lti).Top
                    Controls("Text1" & (Lti + 20)).Left = Controls("Text1" & Lti).Left + Controls("Text1" & Lti).Width
                    Controls("Text1" & (Lti + 20)).Height = Controls("Text1" & Lti).Height
                    Controls("Text1" & (Lti + 20)).Width = ScrRate2 * 9600 - Controls("Text1" & (Lti + 20)).Left
                    Controls("Text1" & (Lti + 20)).Enabled = False
                Else
                    Controls("Text1" & Lti).Width = ScrRate2 * 9600 - Controls("Text1" & Lti).Left
                End If
                Lti += 1
            Loop
            ' The hints say: at most 14 characters, digits only, 12 characters (only 6 in Chinese)
            ' and 14 characters (only 7 in Chinese). The hint beside the invoice number is blank.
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
            Text129.Top = Label18.Top + ScrRate * 350
            Text129.Left = ScrRate2 * 4400
            Text129.Height = ScrRate * 300
            Text129.Width = ScrRate2 * 1500
            ' The TXJN test here is the same one that chose the tax treatment in the formulas:
            ' separate tax payment or tax paid together.
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                Text129.Text = "應稅分開付"
            Else
                Text129.Text = "應稅一起付"
            End If
            Text130.Visible = True
            Text130.Enabled = False
            Text130.Top = Label18.Top + ScrRate * 350
            Text130.Left = ScrRate2 * 7300
            Text130.Height = ScrRate * 300
            Text130.Width = ScrRate2 * 1500
            ' PAIDMRK "J" or SORM "1" gives "several orders paid together"; any other case,
            ' including SORM "2" without "J", gives "paid order by order".
            If SOMP = "J" Then
                Text130.Text = "數單一起付"
            Else
                If Trim(SORM) = "1" Then
                    Text130.Text = "數單一起付"
                Else
                    Text130.Text = "一單一單付"
                End If
            End If
            ' Ten summary rows form two columns: odd Lti at 3700, even Lti at 6600. Odd rows use
            ' Lti - 8 and even rows Lti - 9, so each pair shares a top: 9 and 10 sit 300 below the
            ' base, 17 and 18 sit 1500 below it, and the base is 600 below Label18.Top. Value
            ' boxes start 1500 right of their label and are 1350 wide, so the right column ends at
            ' 9450.
            Lti = 9
            Do While Lti <= 18
                Controls("Label1" & Lti).Visible = True
                If Lti = 9 Or Lti = 11 Or Lti = 13 Or Lti = 15 Or Lti = 17 Then
                    Controls("Label1" & Lti).Top = Label18.Top + ScrRate * 600 + ScrRate * (Lti - 8) * 300
                    Controls("Label1" & Lti).Left = ScrRate2 * 3700
                    Controls("Label1" & Lti).Width = ScrRate2 * 1500
                    Controls("Label1" & Lti).Height = ScrRate * 300
                End If
                If Lti = 10 Or Lti = 12 Or Lti = 14 Or Lti = 16 Or Lti = 18 Then
                    Controls("Label1" & Lti).Top = Label18.Top + ScrRate * 600 + ScrRate * (Lti - 9) * 300
                    Controls("Label1" & Lti).Left = ScrRate2 * 6600
                    Controls("Label1" & Lti).Width = ScrRate2 * 1500
                    Controls("Label1" & Lti).Height = ScrRate * 300
                End If
                Controls("Text1" & Lti).Visible = True
                Controls("Text1" & Lti).Enabled = False
                Controls("Text1" & Lti).Top = Controls("Label1" & Lti).Top
                Controls("Text1" & Lti).Left = Controls("Label1" & Lti).Left + ScrRate2 * 1500
                Controls("Text1" & Lti).Height = ScrRate * 300
                Controls("Text1" & Lti).Width = ScrRate2 * 1350
                Lti += 1
            Loop
            ' The values go in caption order. Text111 shows the tax amount MINVTXA beside the
            ' taxable-percent caption, and Text118 shows CBEPAY, the amount due minus payments.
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
        End If
    End Sub
End Class
