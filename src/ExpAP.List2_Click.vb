' Shows the record picked in List2. It looks up that record in the ADO recordset Rs5 by the number
' stored at the same index in the hidden List1. When ExpTableStru.PRTFORM is "CAC", it lays out a
' read-only invoice summary. Otherwise it shows the cheque fields and a payable breakdown, either
' for one record (SORM "2") or totalled over the consecutive records that share its CODE. Missing
' amounts are written back to the record as 0, with UNPCNT set to 100. Results stay in form-level
' variables such as OCHKN, MPSHA and CBEPAY after the handler ends.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form
#Region "List2_Click"
    ''' <summary>
    ''' Every Text1 box this handler shows is disabled, so the panel is view-only. The O* variables
    ''' keep the cheque values as loaded, so later code can compare against them.
    ''' </summary>
    Private Sub List2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.Click
        ' ScrRate scales vertical positions and ScrRate2 scales horizontal ones, so the form goes
        ' to the top-left corner with a 7200 by 9600 design size.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' List1 is hidden and holds the record numbers, while List2 is the visible list. The two
        ' lists must stay aligned index by index for the lookup below to find the right row.
        List1.Visible = False
        List2.Visible = True

        ' In the "CAC" layout, Text1 boxes are added to Paneltext5 and filled straight from the
        ' record; nothing is written back to Rs5.
        If ExpTableStru.PRTFORM = "CAC" Then

            ' This copies the visible selection onto the hidden list, so List1.Text becomes the
            ' matching record number.
            List1.SelectedIndex = List2.SelectedIndex
            ' Val reads only the leading number, so text with no leading digits gives 0, and "123
            ' X" gives 123.
            PiRec = Val(List1.Text)
            ' Requery reloads the rows and puts the cursor on the first one, so Find scans the
            ' whole set rather than starting from the last shown row.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'")
            ' If no row has this ITMREC, the handler leaves the panel exactly as it was, without
            ' any message.
            If Rs5.EOF Then
                Exit Sub
            Else
                ' There are 16 label rows, each 300 units below the last, starting at 300. For
                ' example, I = 3 sits at ScrRate * 1200.
                For I As Integer = 0 To 15
                    Paneltext5.Controls.Add(Label1(I))
                    Label1(I).Visible = True
                    Label1(I).Top = ScrRate * (300 + I * 300)
                    Label1(I).Left = ScrRate2 * 3700
                    Label1(I).Height = ScrRate * 300
                    Label1(I).Width = ScrRate2 * 1900
                Next I
                ' Boxes 0 to 30 are added and placed beside the label of the same index. Each box
                ' fills the space from the label's right edge to the 9600 width.
                For I As Integer = 0 To 30
                    Paneltext5.Controls.Add(Text1(I))
                    Text1(I).Enabled = False
                    Text1(I).Visible = True
                    Text1(I).Top = Label1(I).Top
                    Text1(I).Left = Label1(I).Left + Label1(I).Width
                    Text1(I).Height = ScrRate * 300
                    Text1(I).Width = ScrRate2 * 9600 - Text1(I).Left
                Next I
                ' The labels read: invoice percentage, or invoice amount, no-invoice mark,
                ' deduction names and amounts 1 and 2, subsidy names and amounts 1 and 2, shipment
                ' amount, discount, net invoice amount, tax, and total invoice amount.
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

                ' Each field is copied only when it is not DBNull; a DBNull field shows as an
                ' empty box instead.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text1(0).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(1).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(1).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
                    Text1(2).Text = Rs5.Fields("TFRMRK").Value
                Else
                    Text1(2).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                    Text1(3).Text = Rs5.Fields("INARMK").Value
                Else
                    Text1(3).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    Text1(4).Text = Rs5.Fields("OTINA").Value
                Else
                    Text1(4).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                    Text1(5).Text = Rs5.Fields("INBRMK").Value
                Else
                    Text1(5).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    Text1(6).Text = Rs5.Fields("OTINB").Value
                Else
                    Text1(6).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                    Text1(7).Text = Rs5.Fields("OUTARMK").Value
                Else
                    Text1(7).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    Text1(8).Text = Rs5.Fields("OTOUTA").Value
                Else
                    Text1(8).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                    Text1(9).Text = Rs5.Fields("OUTBRMK").Value
                Else
                    Text1(9).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    Text1(10).Text = Rs5.Fields("OTOUTB").Value
                Else
                    Text1(10).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                    Text1(11).Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text1(11).Text = ""
                End If
                ' Both the discount rate and the discount amount must be present. The box then
                ' shows them as, for example, "5  =  500"; if either is missing, it stays blank.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                    Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text1(12).Text = ""
                End If
                ' Row 13, the net invoice amount, shows UNNETAMT, the same field as row 1.
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(13).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(13).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
                Else
                    Text1(14).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                    Text1(15).Text = Rs5.Fields("UNINVAMT").Value
                Else
                    Text1(15).Text = ""
                End If
            End If
        Else
            '怕少掉一筆, 該筆又不見, 所以將預設值寫入合併發票的資料內文
            List1.SelectedIndex = List2.SelectedIndex
            ' This branch uses the same lookup by record number as the "CAC" branch above.
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'")
            If Rs5.EOF Then
                Exit Sub
            Else
                ' MFA remembers this record's CODE, so the multi-record branch can later seek
                ' every row with that CODE.
                ExpTableStru.MFA = Rs5.Fields("CODE").Value
                ' PAIDMRK is kept in SOMP. A value of "J" makes the payment-mode box further down
                ' read as paying several orders together.
                SOMP = Rs5.Fields("PAIDMRK").Value
                ' TBEPAY is reset here, so the payable total starts from zero on each click.
                TBEPAY = 0
                ' When SORM is "2", only this single record is shown. Any other value sums the
                ' group of records that share its CODE.
                If Trim(SORM) = "2" Then
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    ' Each cheque field goes both to its box and to an O* variable. A DBNull field
                    ' gives an empty string, or 0 for the amounts.
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    ' MaxLength is set to the width of the field: 14 for cheque and account
                    ' numbers, 10 for amounts, 12 for bank names, and 15 for the invoice number.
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
                    If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                        Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                    Else
                        Text1(8).Text = ""
                    End If
                    Text1(8).MaxLength = 15
                    ' A DBNull or zero amount is written back as 0 on the record. This keeps the
                    ' arithmetic below from ever meeting DBNull.
                    If Not IsDBNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                        ' The "###,###,##0.0" format gives one decimal place with thousands
                        ' separators, so 1234.56 shows as "1,234.6".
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
                    ' With "#0.0#", a discount of 5 shows as "5.0%" and 7.25 shows as "7.25%". A
                    ' discount of zero or DBNull leaves the text empty.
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
                    ' A DBNull or zero invoice percentage defaults to 100, both in the label text
                    ' and on the record.
                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' ADVUSED and PAIDAMT get only the DBNull-to-0 step, because they are not
                    ' shown here.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                        Rs5.Fields("PAIDAMT").Value = 0
                    End If
                    ' This saves the zeros and the 100 written above, so the record no longer
                    ' holds DBNull in these fields.
                    Rs5.Update()
                    ' A TXJN of "Y" or "y" means tax is paid separately, so UNTAXAMT is left out.
                    ' For example, with PSHAMT 10000, PDCNTAMT 500, ADVREST 1000, OTINA 200 and
                    ' OTOUTA 100, the result is 8400. Any other value adds UNTAXAMT: with a tax of
                    ' 475, the result is 8875.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - _
                               Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + _
                               Rs5.Fields("OTOUTA").Value + _
                               Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - _
                               Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + _
                               Rs5.Fields("OTOUTB").Value
                    Else
                        ' BRDPAY is the same sum without ADVREST and ADVUSED, so it is the amount
                        ' before any advance is taken off.
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - _
                               Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + _
                               Rs5.Fields("OTOUTA").Value + _
                               Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - _
                             Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + _
                             Rs5.Fields("OTOUTB").Value
                    End If
                    ' The payable is never allowed to go below zero, even when advances and
                    ' deductions are larger than the shipment.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    ' Amounts already paid come off after the clamp. With MBEPAY 8875 and PPAIDAMT
                    ' 2000, CBEPAY is "6,875.0". This result may be negative.
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else
                    ' The multi-record branch fills the cheque boxes from the clicked record only,
                    ' before the cursor moves to the group.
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
                    If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                        Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                    Else
                        Text1(8).Text = ""
                    End If
                    Text1(8).MaxLength = 15
                    ' These accumulators are cleared before summing the group. EUNIP is set to
                    ' empty, so the tax label below shows no percentage.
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
                    ' Seek needs a recordset that supports indexes. Seek on "CODE" lands on the
                    ' first row with this CODE in index order, which may differ from the clicked
                    ' row.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Not Rs5.EOF Then
                        ' OFA holds the group's CODE. The loop keeps going only while each row's
                        ' CODE equals it, so it relies on the index keeping equal codes next to
                        ' each other.
                        OFA = Rs5.Fields("CODE").Value
                        Do While Not Rs5.EOF
                            ' MFA, ACFA, PKPI and PKBT are overwritten for every row read. When
                            ' the loop stops on a row with a different CODE, they already hold
                            ' that row's values.
                            ExpTableStru.MFA = Rs5.Fields("CODE").Value
                            ACFA = ExpTableStru.MFA
                            PKPI = Rs5.Fields("PINUMBER").Value
                            PKBT = Rs5.Fields("PKNO").Value
                            If ExpTableStru.MFA = OFA Then
                                ' Any DBNull amounts are set to 0 and saved before the sums below
                                ' use them.
                                ZeroNullAmounts()
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' The advance counted for a row is ADVREST plus ADVUSED,
                                    ' capped at that row's amount before advances. For example, an
                                    ' advance of 9000 against a base of 8400 adds only 8400 to
                                    ' NADVR.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= _
                                    Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + _
                                      Rs5.Fields("OTOUTA").Value + _
                                      Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - _
                                              Rs5.Fields("PDCNTAMT").Value - _
                                              Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + _
                                              Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                Else
                                    ' This is the same cap as above, but the base includes
                                    ' UNTAXAMT when tax is paid together with the goods.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= _
                                     Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - _
                                     Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + _
                                      Rs5.Fields("OTOUTA").Value + _
                                      Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - _
                                              Rs5.Fields("PDCNTAMT").Value + _
                                              Rs5.Fields("UNTAXAMT").Value - _
                                              Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + _
                                              Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                End If
                                NINAA = NINAA + Rs5.Fields("OTINA").Value
                                NINAB = NINAB + Rs5.Fields("OTINB").Value
                                NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                ' The per-row payable follows the same TXJN rule as the
                                ' single-record path, and each row is clamped to zero on its own.
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - _
                                           Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - _
                                           Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + _
                                           Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - _
                                           Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + _
                                           Rs5.Fields("OTOUTB").Value
                                Else
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                                           Rs5.Fields("UNTAXAMT").Value - _
                                           Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - _
                                           Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + _
                                           Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - _
                                          Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + _
                                         Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                                If MBEPAY > 0 Then
                                    MBEPAY = MBEPAY
                                Else
                                    MBEPAY = 0
                                End If
                                ' TBEPAY collects each row's clamped payable minus what it has
                                ' already paid. GBEPAY collects only the clamped payables.
                                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                GBEPAY = GBEPAY + MBEPAY
                                ' After the loop, the cursor is left on the first row of another
                                ' CODE, or at EOF.
                                Rs5.MoveNext()
                                If Rs5.EOF Then
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                        ' The summed totals are turned into display strings. The deduction and
                        ' subsidy names are replaced by fixed generic labels, because a group can
                        ' mix different names.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        ' No single discount rate is shown for a group; only the summed discount
                        ' amount appears.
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
                ' Rows 0 to 8 are labelled as cheque number, amount, bank and account for cheques
                ' 1 and 2, plus the invoice number. Rows 9 to 18 label the breakdown: shipment,
                ' minus discount, plus tax, minus advance, minus deductions, plus subsidies, minus
                ' paid, equals total payable.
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
                ' EUNIP is a formatted percentage such as "100.0" in the single-record path, and
                ' empty in the group path.
                Label1(11).Text = "+ 應稅 " & EUNIP & "% :"
                Label1(12).Text = "- 預付款: "
                Label1(13).Text = "- " & MINRA & ": "
                Label1(14).Text = "- " & MINRB & ": "
                Label1(15).Text = "+ " & MOURA & ": "
                Label1(16).Text = "+ " & MOURB & ": "
                Label1(17).Text = "- 已付貨款: "
                Label1(18).Text = "= 應付總額: "
                ' For each of rows 0 to 8, MaxLen is chosen first, to match the MaxLength set on
                ' that box above, and the box width is then sized from it.
                For Lti = 0 To 8
                    If Lti = 0 Or Lti = 3 Or Lti = 4 Or Lti = 7 Then MaxLen = 14
                    If Lti = 1 Or Lti = 5 Then MaxLen = 10
                    If Lti = 8 Then MaxLen = 15
                    If Lti = 2 Or Lti = 6 Then MaxLen = 12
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
                        ' The field width follows the row's maximum length, and the hint box starts
                        ' where the field ends.
                        Text1(Lti).Width = ScrRate2 * 12 * 1.55 * MaxLen
                        ' The box 20 places after each field shows a hint about the allowed input.
                        ' It is disabled, so it only displays text.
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
                ' The hints for boxes 20 to 27 give the length limits, noting that Chinese text
                ' counts double. Box 28, beside the invoice number, stays blank.
                Text1(20).Text = "最多 14 碼"
                Text1(21).Text = "請輸數字"
                Text1(22).Text = "12 碼, 中文只能 6 碼"
                Text1(23).Text = "14 碼, 中文只能 7 碼"
                Text1(24).Text = "最多 14 碼"
                Text1(25).Text = "請輸數字"
                Text1(26).Text = "12 碼, 中文只能 6 碼"
                Text1(27).Text = "14 碼, 中文只能 7 碼"
                Text1(28).Text = ""
                ' Boxes 29 and 30 sit 350 below row 8 and show, as text only, the tax mode chosen
                ' by TXJN and the payment mode chosen by SOMP and SORM.
                Text1(29).Visible = True
                Text1(29).Enabled = False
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
                ' A SOMP of "J" or a SORM of "1" shows paying several orders together; anything
                ' else shows paying one order at a time.
                If SOMP = "J" Then
                    Text1(30).Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        Text1(30).Text = "數單一起付"
                    Else
                        Text1(30).Text = "一單一單付"
                    End If
                End If
                ' Rows 9 to 18 form two columns: odd rows on the left at 3700 and even rows on the
                ' right at 6600.
                For Lti = 9 To 18
                    Label1(Lti).Visible = True
                    If Lti = 9 Or Lti = 11 Or Lti = 13 Or Lti = 15 Or Lti = 17 Then
                        ' Odd row n and even row n+1 get the same Top, so they share a line. If
                        ' Label1(8).Top is ScrRate * 2700, rows 9 and 10 sit at 3600 and rows 11
                        ' and 12 at 4200.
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
                    ' Each value box starts 1500 to the right of its label and is 1350 wide.
                    Text1(Lti).Left = Label1(Lti).Left + ScrRate2 * 1500
                    Text1(Lti).Height = ScrRate * 300
                    Text1(Lti).Width = ScrRate2 * 1350
                Next
                ' The strings come from whichever branch ran: single-record values or group
                ' totals. Box 18 holds the final payable, CBEPAY.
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

    ''' <summary>
    ''' Sets each of the 11 listed amount fields to 0 on the current Rs5 row when it is DBNull.
    ''' UNPCNT and DSCNT are not touched.
    ''' </summary>
    Private Sub ZeroNullAmounts()
        Dim Changed As Boolean = False
        ' Only fields that are DBNull are changed; a field that already holds 0 or any other value
        ' is left alone.
        For Each FName As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
            If IsDBNull(Rs5.Fields(FName).Value) Then
                Rs5.Fields(FName).Value = 0
                Changed = True
            End If
        Next
        ' The record is saved only when at least one field changed, so rows that are already
        ' complete are not written again.
        If Changed Then Rs5.Update()
    End Sub
#End Region
End Class
