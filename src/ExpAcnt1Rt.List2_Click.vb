' Handles a click in List2 by finding the matching Rs5 record and laying out a read-only panel of
' labels and text boxes for it. List2 is kept in step with List1 by index. The number at the start
' of List1's item becomes PiRec, and Rs5.Find matches it against ITMREC. When ExpTableStru.PRTFORM
' is "CAC" the panel shows sixteen invoice fields of that record. Otherwise it shows cheque and
' invoice-number fields plus a payment summary: SORM "2" summarises the clicked record alone, and
' any other SORM totals every record sharing its CODE. The amounts reach the text boxes through
' shared variables such as MPSHA and CBEPAY, and TXJN of "Y" or "y" keeps the tax amount out of
' what is due.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Private Sub List2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles List2.Click
        ' ScrRate multiplies every vertical measure and ScrRate2 every horizontal one, so the form
        ' sits at the top-left corner with a 7200 by 9600 design size at the current scale; every
        ' later position uses the same factors.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' Only List2 stays visible, but List1 still supplies the record key through the shared
        ' index below.
        List1.Visible = False
        List2.Visible = True
        ' "CAC" selects a plain view of one record's invoice fields; any other value selects the
        ' cheque and payment-summary view.
        If ExpTableStru.PRTFORM = "CAC" Then
            ' The lists are parallel, so copying the index makes List1.Text the entry for the
            ' clicked row; Val keeps its leading number, e.g. "123 ..." gives 123 and the
            ' criterion ITMREC='123'.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery refreshes the rows, and the Find start argument 1 is ADO's first-record
            ' bookmark, so the search covers the whole set; with no match EOF is true and the
            ' panel is left as it was.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, ADODB.SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then
            Else
                ' Sixteen rows: pi 0 to 15 builds the names Label10 to Label115 and Text10 to
                ' Text115, 300 units apart, so pi = 5 puts Label15 at ScrRate * 1800. Each box
                ' starts where its label ends (3700 + 1900 = 5600 scaled), stretches to the 9600
                ' right edge, and stays disabled for viewing only.
                For pi As Integer = 0 To 15
                    Controls("Label1" & pi).Visible = True
                    Controls("Label1" & pi).Top = ScrRate * (300 + pi * 300)
                    Controls("Label1" & pi).Left = ScrRate2 * 3700
                    Controls("Label1" & pi).Height = ScrRate * 300
                    Controls("Label1" & pi).Width = ScrRate2 * 1900
                    Controls("Text1" & pi).Enabled = False
                    Controls("Text1" & pi).Visible = True
                    Controls("Text1" & pi).Top = Controls("Label1" & pi).Top
                    Controls("Text1" & pi).Left = Controls("Label1" & pi).Left + Controls("Label1" & pi).Width
                    Controls("Text1" & pi).Height = ScrRate * 300
                    Controls("Text1" & pi).Width = ScrRate2 * 9600 - Controls("Text1" & pi).Left
                Next pi
                ' Captions for invoice percentage or amount, a no-invoice mark, two deduction
                ' name/amount pairs, two subsidy pairs, shipment amount, discount, net, tax and
                ' invoice total.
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
                ' Every field here is copied as stored, and DBNull becomes an empty box because
                ' assigning DBNull to Text would fail; nothing is written back in this view.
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
                ' The discount box needs both the percentage and the amount, joined as in "5  =
                ' 500"; if either is null the box is blank.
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
            ' Same lookup as the "CAC" view: the clicked row's leading number is found in ITMREC
            ' from the first record on.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, ADODB.SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then
            Else
                ' MFA keeps the record's CODE for the Seek in the totalling mode, SOMP (from
                ' PAIDMRK) later picks Text130's caption, and TBEPAY restarts at zero because both
                ' modes add into it.
                ExpTableStru.MFA = Rs5.Fields("CODE").Value
                SOMP = Rs5.Fields("PAIDMRK").Value
                TBEPAY = 0
                ' SORM "2" summarises only the clicked record; any other value totals all records
                ' with the same CODE.
                If Trim(SORM) = "2" Then
                    ' ACFA, PKPI and PKBT take this record's CODE, PINUMBER and PKNO.
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    ' Each cheque field goes both to its disabled box and to an O-prefixed copy;
                    ' text fields become "" when null and the amounts OCHKA and OCHKA2 become 0.
                    ' The MaxLength values 14, 10, 12, 14 match the widths used in the layout
                    ' loop.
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

                    ' The invoice number allows up to 15 characters, matching row 8's width below.
                    If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                        Text18.Text = Rs5.Fields("UNIVNBR").Value
                    Else
                        Text18.Text = ""
                    End If
                    Text18.MaxLength = 15
                    ' A null or zero amount is shown as "0.0" and set to 0 in the field, so the
                    ' formulas below never meet DBNull; "###,###,##0.0" turns 12345.67 into
                    ' "12,345.7".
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

                    ' The percentage uses "#0.0#" plus "%", e.g. 5 gives "5.0%" and 2.25 gives
                    ' "2.25%"; when null or zero MDNT is empty and the discount label shows no
                    ' figure.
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
                    ' The remark fields are only text and become the captions of Label113 to
                    ' Label116, so null just becomes "".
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

                    ' A null or zero UNPCNT is treated as 100, both shown and stored, so the tax
                    ' label then reads "+ 應稅 100.0% :".
                    If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' ADVUSED and PAIDAMT are not shown, but ADVUSED enters the formulas below, so
                    ' a null must become 0 first.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) = True Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) = True Then
                        Rs5.Fields("PAIDAMT").Value = 0
                    End If
                    ' Update writes the zeros and the 100 set above back into the row, so viewing
                    ' a record in this mode can change stored nulls; it has to follow every field
                    ' assignment above.
                    Rs5.Update()
                    ' Amount due is shipment minus discount, advances and two deductions, plus two
                    ' subsidies, with tax added only when TXJN is not Y. Example: PSHAMT 10000,
                    ' PDCNTAMT 500, ADVREST 1000, OTINA 200, OTOUTA 100, others 0 gives 8400, or
                    ' 8875 with UNTAXAMT 475. BRDPAY is the same without advances: 9400 or 9875.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' A negative due is raised to 0 before the paid amount is subtracted, so
                    ' TBEPAY can still go below zero: due -200 becomes 0, and PPAIDAMT 300 then
                    ' leaves -300.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    ' TBEPAY was zeroed above, so it is this record's due minus its paid amount,
                    ' e.g. 8400 - 3000 = 5400, shown as "5,400.0".
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else
                    ' The totalling mode still fills the cheque and invoice-number boxes from the
                    ' clicked record only.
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

                    ' The N-prefixed sums and TBEPAY and GBEPAY start from zero before the loop.
                    ' EUNIP is emptied, so in this mode the tax label reads "+ 應稅 % :" with no
                    ' percentage.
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
                    ' Requery discards the position Find reached. Setting Index to "CODE" and
                    ' calling Seek places the cursor on the first record whose CODE equals MFA,
                    ' and index order keeps records with that code together, which the loop
                    ' depends on.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF Then
                    Else
                        ' OFA fixes the code being totalled; the loop below stops at the first
                        ' record with another code or at EOF.
                        OFA = Rs5.Fields("CODE").Value
' Each pass overwrites MFA, ACFA, PKPI and PKBT with the current record. After the loop they
' therefore describe the last record visited, which is the first record with a different code when
' one exists.
Lo20:
                        ExpTableStru.MFA = Rs5.Fields("CODE").Value
                        ACFA = ExpTableStru.MFA
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        If ExpTableStru.MFA = OFA Then
                            ' Null amounts are set to 0 in the current row so the sums and
                            ' comparisons below never meet DBNull; this mode makes no explicit
                            ' Update call.
                            For Each NzFld As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
                                If IsDBNull(Rs5.Fields(NzFld).Value) Then Rs5.Fields(NzFld).Value = 0
                            Next NzFld
                            NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                            NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                            NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                ' The advances counted are capped at the record's gross due, which
                                ' is after discount, deductions and subsidies, plus tax when TXJN
                                ' is not Y. With ADVREST + ADVUSED = 3000 and a gross of 2500,
                                ' only 2500 is added to NADVR.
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
                            NINAA = NINAA + Rs5.Fields("OTINA").Value
                            NINAB = NINAB + Rs5.Fields("OTINB").Value
                            NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                            NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                            NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                            NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                            ' Per-record due uses the same formula as the single-record mode and
                            ' is floored at 0. TBEPAY adds each due minus that record's paid
                            ' amount, while GBEPAY adds the dues alone.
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
                            ' After MoveNext the GoTo repeats while records remain; a record with
                            ' a different code fails the check above, so it adds nothing and ends
                            ' the totalling.
                            Rs5.MoveNext()
                            If Rs5.EOF Then
                            Else
                                GoTo Lo20
                            End If
                        End If
                        ' Totals are formatted like the single-record values. MDNT is blanked
                        ' because no one percentage covers several records, and fixed captions
                        ' replace the per-record remark texts.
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
                ' Payment-view captions; the summary rows read the same M-prefixed and CBEPAY
                ' variables whichever SORM mode filled them.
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
                ' MaxLen repeats the MaxLength set above for rows 0 to 8: rows 0, 3, 4 and 7 take
                ' 14, rows 1 and 5 take 10, rows 2 and 6 take 12, and row 8 takes 15. At 125 units
                ' per character, 14 gives a width of 1750 scaled.
                For Lti = 0 To 8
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
                        Controls("Text1" & Lti).Width = ScrRate2 * 125 * MaxLen
                        ' Companion boxes Text120 to Text128 sit right of each input and fill to
                        ' the 9600 edge; they hold the input hints set below.
                        Controls("Text1" & Lti + 20).Visible = True
                        Controls("Text1" & Lti + 20).Top = Controls("Text1" & Lti).Top
                        Controls("Text1" & Lti + 20).Left = Controls("Text1" & Lti).Left + Controls("Text1" & Lti).Width
                        Controls("Text1" & Lti + 20).Height = Controls("Text1" & Lti).Height
                        Controls("Text1" & Lti + 20).Width = ScrRate2 * 9600 - Controls("Text1" & Lti + 20).Left
                        Controls("Text1" & Lti + 20).Enabled = False
                    Else
                        Controls("Text1" & Lti).Width = ScrRate2 * 9600 - Controls("Text1" & Lti).Left
                    End If
                Next Lti
                ' Hints: up to 14 characters, digits only, and for the bank and account fields 12
                ' or 14 characters with Chinese counting double (6 or 7).
                Text120.Text = "最多 14 碼"
                Text121.Text = "請輸數字"
                Text122.Text = "12 碼, 中文只能 6 碼"
                Text123.Text = "14 碼, 中文只能 7 碼"
                Text124.Text = "最多 14 碼"
                Text125.Text = "請輸數字"
                Text126.Text = "12 碼, 中文只能 6 碼"
                Text127.Text = "14 碼, 中文只能 7 碼"
                Text128.Text = ""
                ' Text129 and Text130 sit 350 units below row 8. They show the tax mode from TXJN
                ' and the payment mode from SOMP and SORM.
                Text129.Visible = True
                Text129.Enabled = False
                Text129.Top = Label18.Top + ScrRate * 350
                Text129.Left = ScrRate2 * 4400
                Text129.Height = ScrRate * 300
                Text129.Width = ScrRate2 * 1500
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
                ' PAIDMRK "J" or SORM "1" shows the several-bills-together caption; anything else
                ' shows the one-bill-at-a-time caption.
                If SOMP = "J" Then
                    Text130.Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        Text130.Text = "數單一起付"
                    Else
                        Text130.Text = "一單一單付"
                    End If
                End If

                ' Rows 9 to 18 form two columns: odd numbers at 3700 and even numbers at 6600,
                ' each pair on one line. Label18.Top is ScrRate * 2700, so Label19 and Label110
                ' sit at ScrRate * 3600 and Label117 and Label118 at ScrRate * 6000, each pair 600
                ' below the last.
                For Lti = 9 To 18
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
                Next Lti
                ' Summary values go into the boxes beside their captions: Text111 holds the tax
                ' next to the taxable-percentage label, and Text118 holds CBEPAY, the amount still
                ' due.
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
        End If
    End Sub

End Class
