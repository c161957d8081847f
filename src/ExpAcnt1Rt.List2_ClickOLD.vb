' Shows the details of the record picked in List2, in one of two read-only layouts chosen by
' PRTFORM. The picked position is mirrored into List1, whose text gives the ITMREC key used to
' find the row in Rs5. With PRTFORM "CAC", sixteen label and text box pairs show the row's invoice
' figures. With any other value, the cheque fields are shown, the row's amounts are totalled into
' an amount payable, and a calculation column of labels and boxes is laid out below them. The
' amounts are taken from the single row when SORM is "2", or summed over every row that shares the
' same CODE. The results are left in form-level fields (MFA, OCHKN, TBEPAY, CBEPAY and others) as
' well as on screen.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the row that matches the current List2 selection. When no row matches,
    ''' the method changes nothing except the List1 selection and PiRec.
    ''' </summary>
    Private Sub List2_ClickOLD()

        Dim I As Integer

        ' "CAC" shows the invoice figures of one row; every other PRTFORM value shows its payment
        ' details and payable totals.
        If PRTFORM = "CAC" Then
            ' List1 and List2 are kept parallel, so the same index points at the same record in
            ' both. Val reads only the leading number of List1's text, so "12 ABC" gives 12, and
            ' text with no leading digits gives 0.
            List1.SelectedIndex = List2.SelectedIndex
            ' PiRec is put inside quotes, so ITMREC is matched as text, e.g. PiRec 12 builds the
            ' criterion ITMREC='12'.
            PiRec = Val(List1.Text)
            '來搜尋檔案
            Rs5.Requery()
            ' The Requery above re-reads the source, so the search also sees rows changed since
            ' the recordset was opened.
            Rs5.Find("ITMREC='" & PiRec & "'", , ADODB.SearchDirectionEnum.adSearchForward, 1)
            '找到檔案後,根據所按按鈕設定Visible屬性

            If Rs5.EOF = True Then
            Else
                For I = 0 To 15
                    Controls("Label1" & I).Visible = True
                    Controls("Label1" & I).Top = ScrRate * (300 + I * 300)
                    Controls("Label1" & I).Left = ScrRate2 * 3700
                    Controls("Label1" & I).Height = ScrRate * 300
                    Controls("Label1" & I).Width = ScrRate2 * 1900
                    ' Disabled because this layout is for display only; the values cannot be
                    ' edited here.
                    Controls("Text1" & I).Enabled = False
                    Controls("Text1" & I).Visible = True
                    Controls("Text1" & I).Top = Controls("Label1" & I).Top
                    ' Each box starts where its label ends and stretches to the fixed right edge
                    ' at ScrRate2*9600.
                    Controls("Text1" & I).Left = Controls("Label1" & I).Left + Controls("Label1" & I).Width
                    Controls("Text1" & I).Height = ScrRate * 300
                    Controls("Text1" & I).Width = ScrRate2 * 9600 - Controls("Text1" & I).Left
                Next

                ' The captions read: invoice percentage, or invoice amount, no-invoice mark, two
                ' deduction names and amounts, two subsidy names and amounts, shipment amount,
                ' discount, net invoice, tax and invoice total.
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


                ' Every box gets either the field value or "" when the field is DBNull, because
                ' converting DBNull to a String throws.
                If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                    Text10.Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text10.Text = ""
                End If

                ' UNNETAMT fills Text11 here and also Text113 further down.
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

                ' Both parts must be present, e.g. DSCNT 5 and PDCNTAMT 250 show as "5  =  250";
                ' if either is null, the box is blank.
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
            End If
        Else
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            '來搜尋檔案
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , ADODB.SearchDirectionEnum.adSearchForward, 1)
            '找到檔案後,根據所按按鈕設定Visible屬性
            If Rs5.EOF = True Then
            Else
                ' MFA and SOMP are copied with no null check; SOMP later selects the payment-mode
                ' caption.
                MFA = Rs5.Fields("CODE").Value
                SOMP = Rs5.Fields("PAIDMRK").Value
                ' Cleared on every click so the payable totals never carry over from the previous
                ' record.
                TBEPAY = 0
                If Trim(SORM) = "2" Then    ' 一張支票一張帳單付款 或 一張支票付多張帳單
                    ' Copies the row's CODE, PINUMBER and PKNO into form fields for this
                    ' single-row case.
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    ' Each cheque field is shown and also copied into its O-prefixed field, giving
                    ' a copy of the value as loaded that is separate from the text box. Nulls
                    ' become "" for text fields and 0 for amounts.
                    If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                        Text10.Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text10.Text = ""
                        OCHKN = ""
                    End If
                    ' MaxLength also sets the box width further down at 125 units per character,
                    ' so 14 gives ScrRate2*1750.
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
                    ' A non-zero amount is formatted with thousands separators and one decimal, so
                    ' 1234567.5 becomes "1,234,567.5". Null or zero becomes "0.0", and the field
                    ' is set to 0 so the payable arithmetic below never meets DBNull.
                    If IsDBNull(Rs5.Fields("PSHAMT").Value) = False AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                        MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                    Else
                        MPSHA = Format(0, "###,###,##0.0")
                        Rs5.Fields("PSHAMT").Value = 0
                    End If

                    If IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then '出貨金額扣掉已付貨款
                        MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                    Else
                        MPPAY = Format(0, "###,###,##0.0")
                        Rs5.Fields("PPAIDAMT").Value = 0
                    End If
                    ' The discount rate uses "#0.0#" plus a percent sign, so 5 shows as "5.0%" and
                    ' 7.25 as "7.25%". Null or zero leaves an empty caption and sets the field to
                    ' 0.
                    If IsDBNull(Rs5.Fields("DSCNT").Value) = False AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                        MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                    Else
                        MDNT = ""
                        Rs5.Fields("DSCNT").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then '折扣金額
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
                    ' Remark fields are text: null becomes "" and nothing is written back.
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


                    ' A null or zero UNPCNT defaults to 100, both in the caption text and in the
                    ' row itself.
                    If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If


                    ' ADVUSED and PAIDAMT are not shown, but ADVUSED enters the payable formula,
                    ' so null is replaced by 0.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) = True Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If

                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) = True Then
                        Rs5.Fields("PAIDAMT").Value = 0

                    End If

                    ' Commits the defaulted zeros and the 100 to the data source. After the first
                    ' view, these fields of the row are no longer null.
                    Rs5.Update()

                    '計算本次支付應付總額
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        ' With TXJN "Y" or "y" the tax is left out: PSHAMT − PDCNTAMT − ADVREST −
                        ' ADVUSED − OTINA − OTINB + OTOUTA + OTOUTB. For example
                        ' 1000−50−100−0−20−0+10+0 = 840. BRDPAY is the same sum without the
                        ' advance terms, which gives 940.
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        ' Otherwise UNTAXAMT is added, so with a tax of 47.5 the same figures give
                        ' MBEPAY 887.5 and BRDPAY 987.5.
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' A negative payable, such as advances larger than the bill, is raised to 0.
                    ' BRDPAY is not raised.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    ' The amount already paid is taken off after the clamp, so TBEPAY can go below
                    ' 0. For example, MBEPAY 840 with PPAIDAMT 300 gives TBEPAY 540 and CBEPAY
                    ' "540.0".
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")


                Else
                    ' In this grouped case the cheque fields come from the selected row in the
                    ' same way as above, but the amounts are summed over the whole CODE group
                    ' below.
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
                    ' Every group accumulator starts at zero before the scan.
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
                    ' EUNIP is emptied, so in this case the tax caption shows no percentage.
                    EUNIP = ""
                    ' The recordset is re-read and switched to the CODE index, then positioned on
                    ' the first row whose CODE equals ExpTableStru.MFA as it stands on entry. Seek
                    ' only works when the provider supports the named index.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs5.EOF Then
                        ' OFA fixes the code of the first match. Rows are then read forward in
                        ' index order for as long as CODE equals OFA, so the contiguous group for
                        ' that code is summed.
                        OFA = Rs5.Fields("CODE").Value
                        Do
                            ' ExpTableStru.MFA, ACFA, PKPI and PKBT are overwritten with each row
                            ' read, so after the loop they hold the values of the last row read.
                            ExpTableStru.MFA = Rs5.Fields("CODE").Value
                            ACFA = ExpTableStru.MFA
                            PKPI = Rs5.Fields("PINUMBER").Value
                            PKBT = Rs5.Fields("PKNO").Value
                            If ExpTableStru.MFA = OFA Then
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' Each row's advances add to NADVR only up to that row's
                                    ' amount before advances. For example, ADVREST+ADVUSED of 200
                                    ' against a base of 150 adds 150.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                Else
                                    ' The same cap, but with UNTAXAMT included in the base,
                                    ' because the tax is paid together with the bill.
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
                                ' UNNETAMT and UNTAXAMT are summed too; only the tax total,
                                ' NINVTXA, reaches a text box.
                                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                '計算本次支付應付總額
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' Each row's payable is worked out as in the single-row case
                                    ' and clamped at 0. TBEPAY adds it minus that row's PPAIDAMT,
                                    ' while GBEPAY adds it with nothing subtracted. With rows
                                    ' (840, paid 300) and (0, paid 0), TBEPAY ends at 540 and
                                    ' GBEPAY at 840.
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
                                ' Leaving at EOF stops the next pass from reading fields past the
                                ' last row.
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                ' The first row with a different code ends the group; that row is
                                ' read but not summed.
                                Exit Do
                            End If
                        Loop
                        ' The totals use the same format as the single-row case. MDNT is empty
                        ' because no single discount rate is shown for a group.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        MDNT = ""
                        MDNTA = Format(NDNTA, "###,###,##0.0")
                        MADVR = Format(NADVR, "###,###,##0.0")
                        ' Generic captions replace the per-row remarks: "deduction 1/2" and
                        ' "subsidy 1/2".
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

                ' Label10..Label18 caption the cheque boxes: cheque number, amount, bank and
                ' account for two cheques, and then the uniform invoice number.
                Label10.Text = "票據號碼 1"
                Label11.Text = "付款金額 1"
                Label12.Text = "付款銀行 1"
                Label13.Text = "銀行帳號 1"
                Label14.Text = "票據號碼 2"
                Label15.Text = "付款金額 2"
                Label16.Text = "付款銀行 2"
                Label17.Text = "銀行帳號 2"
                Label18.Text = "統一發票編號"
                ' Label19..Label118 form the calculation column: shipment − discount + tax −
                ' advance − deduction 1 − deduction 2 + subsidy 1 + subsidy 2 − paid = total
                ' payable.
                Label19.Text = ">>出貨金額: "
                Label110.Text = "- 折扣: " & MDNT & " "
                ' With EUNIP "100.0" this reads "+ 應稅 100.0% :".
                Label111.Text = "+ 應稅 " & EUNIP & "% :"
                Label112.Text = "- 預付款: "
                Label113.Text = "- " & MINRA & ": "
                Label114.Text = "- " & MINRB & ": "
                Label115.Text = "+ " & MOURA & ": "
                Label116.Text = "+ " & MOURB & ": "
                Label117.Text = "- 已付貨款: "
                Label118.Text = "= 應付總額: "
                ' These widths must be set before the loop below, because each hint box is placed
                ' at the right edge of its text box.
                Text10.Width = ScrRate2 * 125 * Text10.MaxLength
                Text11.Width = ScrRate2 * 125 * Text11.MaxLength
                Text12.Width = ScrRate2 * 125 * Text12.MaxLength
                Text13.Width = ScrRate2 * 125 * Text13.MaxLength
                Text14.Width = ScrRate2 * 125 * Text14.MaxLength
                Text15.Width = ScrRate2 * 125 * Text15.MaxLength
                Text16.Width = ScrRate2 * 125 * Text16.MaxLength
                Text17.Width = ScrRate2 * 125 * Text17.MaxLength
                Text18.Width = ScrRate2 * 125 * Text18.MaxLength
                ' Nine rows, for I=0..8. Beside each Text1I box, Text1(I+20) (Text120..Text128)
                ' shows the input hint for that box and fills the space out to ScrRate2*9600.
                For I = 0 To 8
                    Controls("Label1" & I).Visible = True
                    Controls("Label1" & I).Top = ScrRate * (300 + I * 300)
                    Controls("Label1" & I).Left = ScrRate2 * 3700
                    Controls("Label1" & I).Height = ScrRate * 300
                    Controls("Label1" & I).Width = ScrRate2 * 1900
                    Controls("Text1" & I).Enabled = False
                    Controls("Text1" & I).Visible = True
                    Controls("Text1" & I).Top = Controls("Label1" & I).Top
                    Controls("Text1" & I).Left = Controls("Label1" & I).Left + Controls("Label1" & I).Width
                    Controls("Text1" & I).Height = ScrRate * 300
                    If I <= 8 Then
                        Controls("Text1" & I + 20).Visible = True
                        Controls("Text1" & I + 20).Top = Controls("Text1" & I).Top
                        Controls("Text1" & I + 20).Left = Controls("Text1" & I).Left + Controls("Text1" & I).Width
                        Controls("Text1" & I + 20).Height = Controls("Text1" & I).Height
                        Controls("Text1" & I + 20).Width = ScrRate2 * 9600 - Controls("Text1" & I + 20).Left
                        Controls("Text1" & I + 20).Enabled = False
                    Else
                        Controls("Text1" & I).Width = ScrRate2 * 9600 - Controls("Text1" & I).Left
                    End If
                Next

                ' The hints read: at most 14 characters; digits only; 12 characters, only 6 if
                ' Chinese; 14 characters, only 7 if Chinese. They match the MaxLength values set
                ' above.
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
                ' Text129 and Text130 sit 350 units below Label18, whose Top is ScrRate*2700, so
                ' between the cheque rows and the calculation column.
                Text129.Top = Label18.Top + ScrRate * 350
                Text129.Left = ScrRate2 * 4400
                Text129.Height = ScrRate * 300
                Text129.Width = ScrRate2 * 1500
                ' Shows whether the tax is paid separately ("Y"/"y") or together with the bill,
                ' matching the formula used above.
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
                ' SOMP "J" or SORM "1" shows "several bills paid together"; every other case shows
                ' "bill by bill".
                If SOMP = "J" Then
                    Text130.Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        Text130.Text = "數單一起付"
                    Else
                        Text130.Text = "一單一單付"
                    End If
                End If
                For I = 9 To 18
                    Controls("Label1" & I).Visible = True
                    If I = 9 Or I = 11 Or I = 13 Or I = 15 Or I = 17 Then
                        Controls("Label1" & I).Top = Label18.Top + ScrRate * 600 + ScrRate * (I - 8) * 300
                        Controls("Label1" & I).Left = ScrRate2 * 3700
                        Controls("Label1" & I).Width = ScrRate2 * 1500
                        Controls("Label1" & I).Height = ScrRate * 300
                    End If
                    If I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                        Controls("Label1" & I).Top = Label18.Top + ScrRate * 600 + ScrRate * (I - 9) * 300
                        Controls("Label1" & I).Left = ScrRate2 * 6600
                        Controls("Label1" & I).Width = ScrRate2 * 1500
                        Controls("Label1" & I).Height = ScrRate * 300
                    End If
                    Controls("Text1" & I).Visible = True
                    Controls("Text1" & I).Enabled = False
                    Controls("Text1" & I).Top = Controls("Label1" & I).Top
                    ' The label is 1500 wide and the box 1350, so a left-column box ends at
                    ' 3700+1500+1350 = 6550, just before the right column starts at 6600.
                    Controls("Text1" & I).Left = Controls("Label1" & I).Left + ScrRate2 * 1500
                    Controls("Text1" & I).Height = ScrRate * 300
                    Controls("Text1" & I).Width = ScrRate2 * 1350

                Next


                ' The box values follow the order of the labels; Text111, beside the tax label,
                ' shows the tax amount MINVTXA rather than the percentage.
                Text19.Text = MPSHA
                Text110.Text = MDNTA
                Text111.Text = MINVTXA
                Text112.Text = MADVR
                Text113.Text = MINAA
                Text114.Text = MINAB
                Text115.Text = MOUAA
                Text116.Text = MOUAB
                Text117.Text = MPPAY
                ' CBEPAY is the formatted TBEPAY: the payable after amounts already paid, which
                ' can be negative.
                Text118.Text = CBEPAY
            End If
        End If
    End Sub
End Class
