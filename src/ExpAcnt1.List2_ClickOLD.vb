' When the user picks a row in List2, this code finds the matching record in the ADO recordset Rs5
' by its ITMREC key and fills a grid of labels and read-only text boxes from it. PRTFORM selects
' one of two views. "CAC" shows one record's invoice and deduction figures. Any other value shows
' cheque and invoice-number fields plus a payment summary, for the one shipment alone (SORM "2")
' or summed over every row that shares its CODE. Results go to form-level fields (the M-, N- and
' O-prefixed values, ACFA, PKPI, PKBT, TBEPAY, CBEPAY) as well as to controls. Controls are found
' by built names such as "Label1" & I, so the form must hold Label10 to Label118 and Text10 to
' Text130.
Imports System.Data.OleDb
Imports ADODB
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both views start the same way: sync List1 to List2, requery Rs5, then Find the row. After
    ''' that each branch lays out its controls and fills them, and nothing is drawn when the key is
    ''' not found.
    ''' </summary>
    Private Sub List2_ClickOLD()
        Dim I As Integer
        ' The comparison is exact and case-sensitive, so only the text "CAC" selects the invoice
        ' view.
        If PRTFORM = "CAC" Then
            ' List1 and List2 are kept in step by index. List1 holds the record key, and Val reads
            ' its leading number.
            List1.SelectedIndex = List2.SelectedIndex
            ' Val stops at the first character that is not part of a number, so "123 ABC" gives
            ' 123. A text with no leading digits gives 0.
            PiRec = Val(List1.Text)
            ' Requery brings in current data and returns to the first row, so Find searches the
            ' whole set, not just the rows after the last position.
            Rs5.Requery()
            ' The key is joined in as quoted text. PiRec 123 gives the criterion ITMREC='123', so
            ' the stored ITMREC must match those digits exactly.
            Rs5.Find("ITMREC='" & PiRec & "'")
            ' If no record matches, nothing is redrawn and the previous contents stay on screen.
            If Rs5.EOF Then
            Else
                ' Control names are "Label1" or "Text1" plus the row number, so row 10 is
                ' Label110. Rows are 300 apart. For example, row 2 has Top 900 times ScrRate, and
                ' each text box fills from 5600 to 9600, a width of 4000 times ScrRate2.
                For I = 0 To 15
                    Controls("Label1" & CStr(I)).Visible = True
                    Controls("Label1" & CStr(I)).Top = ScrRate * (300 + (I * 300))
                    Controls("Label1" & CStr(I)).Left = ScrRate2 * 3700
                    Controls("Label1" & CStr(I)).Height = ScrRate * 300
                    Controls("Label1" & CStr(I)).Width = ScrRate2 * 1900
                    ' In this view every box is display-only. Nothing here writes back to Rs5.
                    Controls("Text1" & CStr(I)).Enabled = False
                    Controls("Text1" & CStr(I)).Visible = True
                    Controls("Text1" & CStr(I)).Top = Controls("Label1" & CStr(I)).Top
                    Controls("Text1" & CStr(I)).Left = Controls("Label1" & CStr(I)).Left + Controls("Label1" & CStr(I)).Width
                    Controls("Text1" & CStr(I)).Height = ScrRate * 300
                    Controls("Text1" & CStr(I)).Width = ScrRate2 * 9600 - Controls("Text1" & CStr(I)).Left
                Next
                ' These captions name rows 0 to 15 in order: invoice percentage, fixed invoice
                ' amount, no-invoice mark, two deductions and two subsidies (each a name and an
                ' amount), shipment amount, discount, net, tax and invoice total. Label10 is
                ' "Label1" & 0, so the names match the loop above.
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
                ' Each field is copied raw, with null shown as an empty box. Field values are
                ' objects that are converted to text on assignment, so amounts here appear without
                ' the thousands grouping and fixed decimal used in the other view.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    Text10.Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text10.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text11.Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text11.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
                    Text12.Text = Rs5.Fields("TFRMRK").Value
                Else
                    Text12.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                    Text13.Text = Rs5.Fields("INARMK").Value
                Else
                    Text13.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    Text14.Text = Rs5.Fields("OTINA").Value
                Else
                    Text14.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                    Text15.Text = Rs5.Fields("INBRMK").Value
                Else
                    Text15.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    Text16.Text = Rs5.Fields("OTINB").Value
                Else
                    Text16.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                    Text17.Text = Rs5.Fields("OUTARMK").Value
                Else
                    Text17.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    Text18.Text = Rs5.Fields("OTOUTA").Value
                Else
                    Text18.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                    Text19.Text = Rs5.Fields("OUTBRMK").Value
                Else
                    Text19.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    Text110.Text = Rs5.Fields("OTOUTB").Value
                Else
                    Text110.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                    Text111.Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text111.Text = ""
                End If
                ' The combined text appears only when both the discount rate and the discount
                ' amount are present.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                    Text112.Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text112.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text113.Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text113.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    Text114.Text = Rs5.Fields("UNTAXAMT").Value
                Else
                    Text114.Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                    Text115.Text = Rs5.Fields("UNINVAMT").Value
                Else
                    Text115.Text = ""
                End If
            End If
        Else
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'")
            If Rs5.EOF Then
            Else
                ' MFA keeps this row's CODE as the Seek key for the group path below, and SOMP
                ' keeps PAIDMRK for the pay-mode caption near the end.
                MFA = Rs5.Fields("CODE").Value
                SOMP = Rs5.Fields("PAIDMRK").Value
                ' TBEPAY restarts at 0 so the single-shipment total holds only this row's balance.
                TBEPAY = 0
                ' SORM "2" sums up only the picked shipment. Any other value totals every row that
                ' shares this shipment's CODE.
                If Trim(SORM) = "2" Then
                    ' ACFA, PKPI and PKBT record which shipment was picked. In the group path they
                    ' are overwritten with the last row of the group.
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    ' The O-prefixed copies keep the values as loaded. A null loads as "" for text
                    ' fields and as 0 for amounts.
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        Text10.Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text10.Text = ""
                        OCHKN = ""
                    End If
                    ' Each MaxLength here also sets the box width later, at 125 units per place
                    ' times ScrRate2. For example, 14 places give 1750 times ScrRate2.
                    Text10.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                        Text11.Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text11.Text = ""
                        OCHKA = 0
                    End If
                    Text11.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                        Text12.Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text12.Text = ""
                        OCHKB = ""
                    End If
                    Text12.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                        Text13.Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text13.Text = ""
                        OCHKC = ""
                    End If
                    Text13.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                        Text14.Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text14.Text = ""
                        OCHKN2 = ""
                    End If
                    Text14.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                        Text15.Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text15.Text = ""
                        OCHKA2 = 0
                    End If
                    Text15.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                        Text16.Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text16.Text = ""
                        OCHKB2 = ""
                    End If
                    Text16.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                        Text17.Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        Text17.Text = ""
                        OCHKC2 = ""
                    End If
                    Text17.MaxLength = 14
                    ' The invoice number has no O-prefixed copy. Only the two cheque sets keep
                    ' their loaded values.
                    If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                        Text18.Text = Rs5.Fields("UNIVNBR").Value
                    Else
                        Text18.Text = ""
                    End If
                    Text18.MaxLength = 15
                    ' Amounts follow one pattern. A non-null, non-zero value is shown with
                    ' thousands grouping and one decimal, so 12345.6 becomes "12,345.6". Otherwise
                    ' the display reads "0.0" and the field is set to 0, which puts the row in
                    ' edit mode until Update.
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
                    ' The rate uses "#0.0#" plus "%", so 5 shows as "5.0%" and 7.25 as "7.25%". A
                    ' null or zero rate leaves MDNT empty, so the discount caption later shows no
                    ' percentage.
                    If Not IsDBNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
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
                    ' The remark texts are names for the deduction and subsidy lines. They feed
                    ' the captions of Label113 to Label116, and a null remark leaves only the sign
                    ' and colon in the caption.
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
                    ' A null or zero percentage means the full 100 percent. It is written back as
                    ' 100.
                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' These two have no display value, but they are set to 0 so the sums below
                    ' read numbers.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                        Rs5.Fields("PAIDAMT").Value = 0
                    End If
                    ' This saves the defaults written above (0 for amounts, 100 for UNPCNT) before
                    ' the balance below reads the same fields.
                    Rs5.Update()
                    ' TXJN is trimmed and compared with "Y" and "y" only, so any other value,
                    ' empty included, counts as tax paid together with the goods.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        ' With TXJN "Y", tax is paid separately, so UNTAXAMT is left out of the
                        ' amount owed. Example: PSHAMT 10000, PDCNTAMT 500, ADVREST 1000, ADVUSED
                        ' 0, OTINA 200, OTOUTA 100 and the other fields 0 give MBEPAY 8400 and
                        ' BRDPAY 9400. BRDPAY is the same sum without the advances.
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        ' Here UNTAXAMT is added to what is owed. With the example numbers above
                        ' plus UNTAXAMT 475, MBEPAY is 8875 and BRDPAY is 9875.
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' Only the amount before payments is floored at 0. PPAIDAMT is taken off
                    ' afterwards, so TBEPAY can still go negative. For example, MBEPAY -300
                    ' becomes 0, and with PPAIDAMT 200 TBEPAY is -200.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    ' CBEPAY is the formatted balance that Text118 shows at the end. A negative
                    ' TBEPAY keeps its minus sign, for example "-200.0".
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else
                    ' The cheque and invoice-number fields load the same way as in the
                    ' single-shipment branch. Only the amounts below differ, because they are
                    ' summed over the group.
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        Text10.Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text10.Text = ""
                        OCHKN = ""
                    End If
                    Text10.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                        Text11.Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text11.Text = ""
                        OCHKA = 0
                    End If
                    Text11.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                        Text12.Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text12.Text = ""
                        OCHKB = ""
                    End If
                    Text12.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                        Text13.Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text13.Text = ""
                        OCHKC = ""
                    End If
                    Text13.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                        Text14.Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text14.Text = ""
                        OCHKN2 = ""
                    End If
                    Text14.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                        Text15.Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text15.Text = ""
                        OCHKA2 = 0
                    End If
                    Text15.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                        Text16.Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text16.Text = ""
                        OCHKB2 = ""
                    End If
                    Text16.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                        Text17.Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        Text17.Text = ""
                        OCHKC2 = ""
                    End If
                    Text17.MaxLength = 14

                    If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                        Text18.Text = Rs5.Fields("UNIVNBR").Value
                    Else
                        Text18.Text = ""
                    End If
                    Text18.MaxLength = 15

                    ' These sums start from 0 for each click, because they hold form-level values
                    ' that live on between selections.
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
                    ' EUNIP is cleared, so in group mode the taxable caption shows no percentage
                    ' between its words and the "%".
                    EUNIP = ""
                    ' Seek needs the Index set first and a recordset opened with index support.
                    ' Rows with equal CODE are next to each other in that index, so the loop below
                    ' can stop at the first row whose CODE differs. If nothing matches, EOF is
                    ' true and the totals stay at 0.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA)
                    ' The N sums add fields as they are stored. Null amounts are replaced with 0
                    ' only by the single-shipment branch, which writes them back for one row at a
                    ' time.
                    If Not Rs5.EOF Then
                        ' OFA fixes the group's CODE, and the loop ends at the first row that
                        ' differs from it.
                        OFA = Rs5.Fields("CODE").Value
                        ' The loop walks forward from the first matching row until CODE changes or
                        ' EOF is reached. ACFA, PKPI and PKBT end up holding the last shipment of
                        ' the group.
                        Do
                            ' On the first pass MFA equals OFA, because both come from the same
                            ' row. So at least one row is always added once Seek succeeds.
                            MFA = Rs5.Fields("CODE").Value
                            If MFA = OFA Then
                                ACFA = MFA
                                PKPI = Rs5.Fields("PINUMBER").Value
                                PKBT = Rs5.Fields("PKNO").Value
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' Each shipment's advances count only up to that shipment's
                                    ' amount before advances. For example, a base of 9400 with
                                    ' ADVREST plus ADVUSED of 12000 adds 9400 to NADVR, not 12000.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        ' Example: PSHAMT 10000, PDCNTAMT 500, OTINA 200 and
                                        ' OTOUTA 100 give a base of 9400. ADVREST 3000 plus
                                        ' ADVUSED 1000 is 4000, which is within 9400, so 4000 is
                                        ' added in full.
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                Else
                                    ' When tax is paid together, the cap for the advances includes
                                    ' UNTAXAMT. With the base above and UNTAXAMT 475, the cap is
                                    ' 9875.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                End If
                                ' The deduction, subsidy, net and tax totals are plain sums with
                                ' no floor, unlike the per-row balance.
                                NINAA = NINAA + Rs5.Fields("OTINA").Value
                                NINAB = NINAB + Rs5.Fields("OTINB").Value
                                NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' The per-row balance uses the same formulas as the
                                    ' single-shipment branch, so one row's share of TBEPAY equals
                                    ' what that row would show on its own.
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
                                ' TBEPAY is the amount still owed across the group. GBEPAY is the
                                ' same total before payments are taken off.
                                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                ' Example: two rows with MBEPAY 5000 and 3000 and PPAIDAMT 1000
                                ' and 0 give TBEPAY 7000 and GBEPAY 8000.
                                GBEPAY = GBEPAY + MBEPAY
                                ' The EOF test after MoveNext keeps the next pass from reading
                                ' fields past the last row.
                                Rs5.MoveNext()
                                If Rs5.EOF Then
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                        ' The group totals take the same format as the single amounts. MDNT is
                        ' cleared because rates from different rows cannot be shown as one.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        MDNT = ""
                        MDNTA = Format(NDNTA, "###,###,##0.0")
                        MADVR = Format(NADVR, "###,###,##0.0")
                        ' The rows' own remark texts are replaced by numbered deduction and
                        ' subsidy captions, since each row of the group may name them differently.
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
                ' Rows 0 to 8 are labelled for two cheques (number, amount, bank, account) and the
                ' invoice number, in the same order as Text10 to Text18 were filled.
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
                ' These widths come from the MaxLength values set in whichever branch ran. For
                ' example, MaxLength 10 gives 1250 times ScrRate2.
                Text10.Width = ScrRate2 * 125 * Text10.MaxLength
                Text11.Width = ScrRate2 * 125 * Text11.MaxLength
                Text12.Width = ScrRate2 * 125 * Text12.MaxLength
                Text13.Width = ScrRate2 * 125 * Text13.MaxLength
                Text14.Width = ScrRate2 * 125 * Text14.MaxLength
                Text15.Width = ScrRate2 * 125 * Text15.MaxLength
                Text16.Width = ScrRate2 * 125 * Text16.MaxLength
                Text17.Width = ScrRate2 * 125 * Text17.MaxLength
                Text18.Width = ScrRate2 * 125 * Text18.MaxLength

                ' Rows 0 to 8 use the same spacing and label placement as the invoice view, but
                ' the box widths set above are kept, not stretched to the edge.
                For I = 0 To 8
                    Controls("Label1" & CStr(I)).Visible = True
                    Controls("Label1" & CStr(I)).Top = ScrRate * (300 + (I * 300))
                    Controls("Label1" & CStr(I)).Left = ScrRate2 * 3700
                    Controls("Label1" & CStr(I)).Height = ScrRate * 300
                    Controls("Label1" & CStr(I)).Width = ScrRate2 * 1900
                    Controls("Text1" & CStr(I)).Enabled = False
                    Controls("Text1" & CStr(I)).Visible = True
                    Controls("Text1" & CStr(I)).Top = Controls("Label1" & CStr(I)).Top
                    Controls("Text1" & CStr(I)).Left = Controls("Label1" & CStr(I)).Left + Controls("Label1" & CStr(I)).Width
                    Controls("Text1" & CStr(I)).Height = ScrRate * 300
                    ' Text120 to Text128 are hint boxes placed to the right of each entry box.
                    ' Each one stretches to the 9600 right edge.
                    If I <= 8 Then
                        Controls("Text1" & CStr(I + 20)).Visible = True
                        Controls("Text1" & CStr(I + 20)).Top = Controls("Text1" & CStr(I)).Top
                        Controls("Text1" & CStr(I + 20)).Left = Controls("Text1" & CStr(I)).Left + Controls("Text1" & CStr(I)).Width
                        Controls("Text1" & CStr(I + 20)).Height = Controls("Text1" & CStr(I)).Height
                        Controls("Text1" & CStr(I + 20)).Width = ScrRate2 * 9600 - Controls("Text1" & CStr(I + 20)).Left
                        Controls("Text1" & CStr(I + 20)).Enabled = False
                    Else
                        Controls("Text1" & CStr(I)).Width = ScrRate2 * 9600 - Controls("Text1" & CStr(I)).Left
                    End If
                Next I
                ' These hints must match the MaxLength values set above. One Chinese character
                ' uses two of the counted places, so 12 places hold 6.
                Text120.Text = "最多 14 碼"
                Text121.Text = "請輸數字"
                Text122.Text = "12 碼, 中文只能 6 碼"
                Text123.Text = "14 碼, 中文只能 7 碼"
                Text124.Text = "最多 14 碼"
                Text125.Text = "請輸數字"
                Text126.Text = "12 碼, 中文只能 6 碼"
                Text127.Text = "14 碼, 中文只能 7 碼"
                ' The invoice-number row gets an empty hint.
                Text128.Text = ""

                ' Text129 shows the tax mode and Text130 shows the pay mode. Both sit one row
                ' below the invoice-number row.
                Text129.Visible = True
                Text129.Enabled = False
                ' Label18 is the row-8 label ("Label1" & 8), at 2700 times ScrRate, so both mode
                ' boxes sit at 3050 times ScrRate.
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
                ' A PAIDMRK of "J" shows the pay-together caption whatever SORM is. The sums above
                ' follow only SORM.
                If SOMP = "J" Then
                    ' A PAIDMRK of "J" and a SORM of "1" both give the pay-together caption. Any
                    ' other SORM gives the one-by-one caption.
                    Text130.Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        Text130.Text = "數單一起付"
                    Else
                        Text130.Text = "一單一單付"
                    End If
                End If
                ' Labels 9 to 18 form two columns. Odd numbers sit at 3700 and even numbers at
                ' 6600, and each pair shares a row. For example, 9 and 10 sit 900 below Label18
                ' and 11 and 12 sit 1200 below, each in ScrRate units.
                For I = 9 To 18
                    Controls("Label1" & CStr(I)).Visible = True
                    If I = 9 Or I = 11 Or I = 13 Or I = 15 Or I = 17 Then
                        ' Label18 is the row-8 label, not Label118, so the anchor does not move
                        ' while this loop changes Label19 to Label118. The last pair, 17 and 18,
                        ' lands 3300 below it.
                        Controls("Label1" & CStr(I)).Top = Label18.Top + ScrRate * 600 + (ScrRate * (I - 8) * 300)
                        Controls("Label1" & CStr(I)).Left = ScrRate2 * 3700
                        Controls("Label1" & CStr(I)).Width = ScrRate2 * 1500
                        Controls("Label1" & CStr(I)).Height = ScrRate * 300
                    End If
                    If I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                        Controls("Label1" & CStr(I)).Top = Label18.Top + ScrRate * 600 + (ScrRate * (I - 9) * 300)
                        Controls("Label1" & CStr(I)).Left = ScrRate2 * 6600
                        Controls("Label1" & CStr(I)).Width = ScrRate2 * 1500
                        Controls("Label1" & CStr(I)).Height = ScrRate * 300
                    End If
                    Controls("Text1" & CStr(I)).Visible = True
                    Controls("Text1" & CStr(I)).Enabled = False
                    Controls("Text1" & CStr(I)).Top = Controls("Label1" & CStr(I)).Top
                    ' Each value sits 1500 right of its label. That matches the label width, so
                    ' the box starts where the label ends.
                    Controls("Text1" & CStr(I)).Left = Controls("Label1" & CStr(I)).Left + ScrRate2 * 1500
                    Controls("Text1" & CStr(I)).Height = ScrRate * 300
                    ' The value boxes have a fixed width of 1350, so each row spans from 3700 or
                    ' 6600 to 1500 plus 1350 further right, in ScrRate2 units.
                    Controls("Text1" & CStr(I)).Width = ScrRate2 * 1350
                Next
                ' The summary values come from the M strings built above. They hold either one
                ' shipment or the group total, depending on SORM.
                Text19.Text = MPSHA
                Text110.Text = MDNTA
                ' The tax amount is shown even when TXJN is "Y" and it is not part of the total.
                Text111.Text = MINVTXA
                ' MADVR is ADVREST alone in the single-shipment branch. In the group branch it is
                ' the capped sum of ADVREST and ADVUSED per row.
                Text112.Text = MADVR
                Text113.Text = MINAA
                Text114.Text = MINAB
                Text115.Text = MOUAA
                Text116.Text = MOUAB
                Text117.Text = MPPAY
                ' CBEPAY comes from TBEPAY, which covers one shipment or the whole CODE group
                ' depending on SORM.
                Text118.Text = CBEPAY
            End If
        End If

    End Sub

End Class
