' Shows the details of the record picked in List2 as read-only fields on the resized form, filled
' from the ADO recordset Rs5. When PRTFORM is "CAC" it lays out 17 label and text-box pairs with
' invoice figures from one record. Otherwise it shows the check and invoice-number fields plus a
' grid of payment figures. If SORM is "2" those figures come from the selected record alone, which
' may first have missing amounts written back as defaults. For any other SORM they are summed over
' every record sharing that record's CODE. The handler relies on List1 and List2 holding items at
' matching indexes, and it leaves the found CODE, the paid mark, the check values and the
' formatted totals in shared variables.
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every path starts the same way: resize the form, map the List2 index onto List1, and locate
    ''' the ITMREC record. If no record matches, the handler returns with the form resized but with
    ''' the text boxes still holding whatever they showed before.
    ''' </summary>
    Private Sub List2_Click(sender As Object, e As EventArgs) Handles List2.Click

        ' The form is pinned to the top-left corner and sized 9600 by 7200 units. Vertical values
        ' are multiplied by ScrRate and horizontal ones by ScrRate2, and the same scaling is used
        ' for every control placed below.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        List1.Visible = False
        List2.Visible = True

        ' "CAC" selects the invoice-detail layout. Any other PRTFORM value selects the check and
        ' payment layout in the Else part.
        If PRTFORM = "CAC" Then
            ' List1 is hidden but is still read. Its item at the same index holds the record key,
            ' so Val of its text becomes PiRec. For example, an item "123 ..." gives 123, and text
            ' with no leading digits gives 0.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)

            Rs5.Requery()
            ' Requery reloads the data before searching. The search criterion compares ITMREC as a
            ' quoted string with the number, and start 1 makes the search begin from the first
            ' record.
            Rs5.Find("ITMREC='" & PiRec & "'", , , 1)
            If Rs5.EOF() Then
                Exit Sub
            End If

            Lti = 0

            ' Sets up 17 rows, 0 to 16, each 300 units high, starting at 300. For example, row 3
            ' has its top at ScrRate*1200.
            Do While Lti <= 16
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
                ' The text box fills the rest of the 9600-wide form after the label's right edge
                ' at 3700+1900. That gives each box a width of ScrRate2*4000.
                Text1(Lti).Width = ScrRate2 * 9600 - Text1(Lti).Left
                Lti = Lti + 1
            Loop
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

            ' Each field is copied into its box only when it is not DBNull, and a null field gives
            ' an empty box. Values are not formatted here, so they appear exactly as converted
            ' from the field.
            If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                Text1(0).Text = Rs5.Fields("UNPCNT").Value
            Else
                Text1(0).Text = ""
            End If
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
            ' The discount box is filled only when both DSCNT and PDCNTAMT are present, and the
            ' two are joined with "  =  ". For example, 5 and 250 give "5  =  250".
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
            ' Limits the invoice-number box to 15 characters. This layout sets no other MaxLength.
            Text1(16).MaxLength = 15
        Else

            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)

            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , , 1)
            If Rs5.EOF() Then
                Exit Sub
            End If

            ' MFA, the CODE of the found record, drives the grouped search further down. SOMP, the
            ' paid mark, later chooses the payment-mode caption.
            MFA = Rs5.Fields("CODE").Value
            SOMP = Rs5.Fields("PAIDMRK").Value
            ' TBEPAY is cleared so the single-record total below starts from zero.
            TBEPAY = 0
            ' SORM "2" uses only the selected record. Any other SORM value sums all records with
            ' the same CODE.
            If Trim(SORM) = "2" Then
                ACFA = Rs5.Fields("CODE").Value
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                ' Each check field is shown in its box and also stored in its O-prefixed variable.
                ' A null gives "" for text fields and 0 for the amount fields. Because the
                ' variable is a separate copy, later edits to the box do not change it.
                If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                    Text1(0).Text = Rs5.Fields("CHKNBR").Value
                    OCHKN = Rs5.Fields("CHKNBR").Value
                Else
                    Text1(0).Text = ""
                    OCHKN = ""
                End If
                ' These MaxLength values must be set before the layout loop, because the loop
                ' sizes each box from its MaxLength.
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

                ' A null or zero amount is shown as "0.0" and written back into the record as 0.
                ' The payable formula below can then do arithmetic on every field without hitting
                ' DBNull. Non-zero amounts are formatted with grouping and one decimal, for
                ' example 12345 becomes "12,345.0".
                If (IsDBNull(Rs5.Fields("PSHAMT").Value) = False) AndAlso (Rs5.Fields("PSHAMT").Value <> 0) Then
                    MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                Else
                    MPSHA = Format(0, "###,###,##0.0")
                    Rs5.Fields("PSHAMT").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False) AndAlso (Rs5.Fields("PPAIDAMT").Value <> 0) Then
                    MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else
                    MPPAY = Format(0, "###,###,##0.0")
                    Rs5.Fields("PPAIDAMT").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("DSCNT").Value) = False) AndAlso (Rs5.Fields("DSCNT").Value <> 0) Then
                    ' DSCNT is formatted as a percentage with one or two decimals. For example, 5
                    ' gives "5.0%" and 12.25 gives "12.25%". A null or zero gives an empty string
                    ' and stores 0.
                    MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                Else
                    MDNT = ""
                    Rs5.Fields("DSCNT").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False) AndAlso (Rs5.Fields("PDCNTAMT").Value <> 0) Then
                    MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                Else
                    MDNTA = Format(0, "###,###,##0.0")
                    Rs5.Fields("PDCNTAMT").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("ADVREST").Value) = False) AndAlso (Rs5.Fields("ADVREST").Value <> 0) Then
                    MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    MADVR = Format(0, "###,###,##0.0")
                    Rs5.Fields("ADVREST").Value = 0
                End If
                ' The four remark fields are text labels, not amounts, so a null just gives "" and
                ' nothing is written back.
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
                If (IsDBNull(Rs5.Fields("OTINA").Value) = False) AndAlso (Rs5.Fields("OTINA").Value <> 0) Then
                    MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else
                    MINAA = Format(0, "###,###,##0.0")
                    Rs5.Fields("OTINA").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("OTINB").Value) = False) AndAlso (Rs5.Fields("OTINB").Value <> 0) Then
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
                If (IsDBNull(Rs5.Fields("OTOUTA").Value) = False) AndAlso (Rs5.Fields("OTOUTA").Value <> 0) Then
                    MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else
                    MOUAA = Format(0, "###,###,##0.0")
                    Rs5.Fields("OTOUTA").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("OTOUTB").Value) = False) AndAlso (Rs5.Fields("OTOUTB").Value <> 0) Then
                    MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else
                    MOUAB = Format(0, "###,###,##0.0")
                    Rs5.Fields("OTOUTB").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("UNNETAMT").Value) = False) AndAlso (Rs5.Fields("UNNETAMT").Value <> 0) Then
                    MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                Else
                    MINVNEA = Format(0, "###,###,##0.0")
                    Rs5.Fields("UNNETAMT").Value = 0
                End If
                If (IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False) AndAlso (Rs5.Fields("UNTAXAMT").Value <> 0) Then
                    MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    MINVTXA = Format(0, "###,###,##0.0")
                    Rs5.Fields("UNTAXAMT").Value = 0
                End If
                ' A null or zero UNPCNT defaults to 100 and is stored as 100. EUNIP later appears
                ' in the tax caption as "100.0".
                If (IsDBNull(Rs5.Fields("UNPCNT").Value) = False) AndAlso (Rs5.Fields("UNPCNT").Value <> 0) Then
                    EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                Else
                    EUNIP = Format(100, "###,###,##0.0")
                    Rs5.Fields("UNPCNT").Value = 100
                End If


                ' ADVUSED and PAIDAMT are not shown, but a null in either is set to 0, just like
                ' the zeroed amounts above.
                If IsDBNull(Rs5.Fields("ADVUSED").Value) = True Then
                    Rs5.Fields("ADVUSED").Value = 0
                End If
                If IsDBNull(Rs5.Fields("PAIDAMT").Value) = True Then
                    Rs5.Fields("PAIDAMT").Value = 0
                End If
                ' Saves the defaults written above back to the data source. This must happen
                ' before the formulas below, which read those fields.
                Rs5.Update()

                ' With TXJN "Y" or "y" the tax amount UNTAXAMT is left out of the payable.
                ' Example: PSHAMT 10000, PDCNTAMT 500, ADVREST 1000, ADVUSED 0, OTINA 200, OTOUTA
                ' 100 and the other two 0 give MBEPAY 8400. BRDPAY is the same sum without the
                ' advances, which gives 9400.
                If (Trim(TXJN) = "Y") Or (Trim(TXJN) = "y") Then
                    MBEPAY = ((Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value) - Rs5.Fields("ADVREST").Value) - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                Else  '    (TXJN <> "Y") And (TXJN <> "y")
                    ' Without TXJN "Y" the tax is added. With the example above and UNTAXAMT 475,
                    ' MBEPAY becomes 8875 and BRDPAY becomes 9875.
                    MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                    BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                End If
                ' A negative or zero payable is clamped to 0 before already-paid amounts are
                ' subtracted.
                If MBEPAY > 0 Then
                    MBEPAY = MBEPAY
                Else
                    MBEPAY = 0
                End If

                ' Already-paid PPAIDAMT is subtracted after the clamp, so the result can go below
                ' zero. For example, 8400 - 3000 gives 5400, shown as "5,400.0".
                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                CBEPAY = Format(TBEPAY, "###,###,##0.0")
            Else
                ' Loads the check and invoice-number boxes exactly as the SORM "2" path does.
                ' Unlike that path, it does not write any defaults back into the record.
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

                ' The N-prefixed totals, TBEPAY, GBEPAY and EUNIP are reset so that sums from an
                ' earlier click are not carried over.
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

                ' Switches to the CODE index and seeks the first record whose CODE equals MFA.
                ' Records with the same CODE then follow in index order, which is what lets the
                ' loop stop at the first different CODE.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF() Then

                    ' OFA holds the starting CODE. The loop adds up records until CODE differs
                    ' from it or the recordset reaches its end.
                    OFA = Rs5.Fields("CODE").Value
                    Do While Rs5.EOF = False
                        MFA = Rs5.Fields("CODE").Value
                        ' ACFA, PKPI and PKBT are overwritten on every pass, so after the loop
                        ' they hold the values from the last record that was read.
                        ACFA = MFA
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        If MFA = OFA Then
                            NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                            NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                            NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                            ' Each record adds its advances ADVREST+ADVUSED, capped at that
                            ' record's payable before advances. The tax is included in that cap
                            ' only when TXJN is not "Y". For example, advances of 9000 against a
                            ' base of 8400 add only 8400 to NADVR.
                            If (Trim(TXJN) = "Y") Or (Trim(TXJN) = "y") Then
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
                            ' These sums feed the formatted totals after the loop, which replace
                            ' the single-record remark captions with fixed captions for the two
                            ' deduction and two allowance columns.
                            NINAA = NINAA + Rs5.Fields("OTINA").Value
                            NINAB = NINAB + Rs5.Fields("OTINB").Value
                            NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                            NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                            NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                            NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                            ' Uses the same per-record payable formula and zero clamp as the SORM
                            ' "2" path. The difference is that each record's result is added into
                            ' the running totals.
                            If (Trim(TXJN) = "Y") Or (Trim(TXJN) = "y") Then
                                MBEPAY = ((Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value) - Rs5.Fields("ADVREST").Value) - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                            Else  '    (TXJN <> "Y") And (TXJN <> "y")
                                MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                            End If
                            If MBEPAY > 0 Then
                                MBEPAY = MBEPAY
                            Else
                                MBEPAY = 0
                            End If

                            ' TBEPAY accumulates each record's clamped payable minus its paid
                            ' amount. GBEPAY accumulates the clamped payables without that
                            ' subtraction.
                            TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                            GBEPAY = GBEPAY + MBEPAY
                        Else
                            Exit Do
                        End If
                        ' After MoveNext the recordset may be at its end, so the loop exits before
                        ' any field is read from a position past the last record.
                        Rs5.MoveNext()
                        If Rs5.EOF Then Exit Do
                    Loop
                    ' The grouped totals are formatted with grouping and one decimal. MDNT is left
                    ' empty because no single discount percentage applies to a group.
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
            ' Captions 0 to 8 name the two check sets and the invoice number. Captions 9 to 18
            ' form the payment breakdown, which starts from shipped amount, subtracts discount,
            ' advances, deductions and paid amount, and adds tax and allowances to reach the total
            ' payable.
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
            ' The discount caption includes MDNT, for example "5.0%". In the grouped case MDNT is
            ' empty, so no percentage appears.
            Label1(10).Text = "- 折扣: " & MDNT & " "
            ' EUNIP is inserted before "%". In the grouped case it is "", so the caption shows
            ' only the percent sign.
            Label1(11).Text = "+ 應稅 " & EUNIP & "% :"
            Label1(12).Text = "- 預付款: "
            Label1(13).Text = "- " & MINRA & ": "
            Label1(14).Text = "- " & MINRB & ": "
            Label1(15).Text = "+ " & MOURA & ": "
            Label1(16).Text = "+ " & MOURB & ": "
            Label1(17).Text = "- 已付貨款: "
            Label1(18).Text = "= 應付總額: "

            Lti = 0

            ' Places rows 0 to 8 for the check fields and invoice number using the same 300-unit
            ' row spacing as the CAC layout.
            Do While Lti <= 8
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

                If Lti <= 8 Then '票據
                    ' The box width is 125 units for each allowed character. Next to it, a hint
                    ' box Text1(Lti+20) fills the rest of the row. For example, MaxLength 14 gives
                    ' a width of 1750, the hint box then starts at 3700+1900+1750 = 7350, and its
                    ' width is 9600-7350 = 2250.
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
                Lti = Lti + 1
            Loop
            ' Boxes 20 to 27 are the hint boxes next to the eight check inputs. Box 28 sits next
            ' to the invoice number and is cleared.
            Text1(9 * 2 + 2).Text = "最多 14 碼"
            Text1(9 * 2 + 3).Text = "請輸數字"
            Text1(9 * 2 + 4).Text = "12 碼, 中文只能 6 碼"
            Text1(9 * 2 + 5).Text = "14 碼, 中文只能 7 碼"
            Text1(9 * 2 + 6).Text = "最多 14 碼"
            Text1(9 * 2 + 7).Text = "請輸數字"
            Text1(9 * 2 + 8).Text = "12 碼, 中文只能 6 碼"
            Text1(9 * 2 + 9).Text = "14 碼, 中文只能 7 碼"
            Text1(9 * 2 + 10).Text = ""
            ' Boxes 29 and 30 are placed on one row 350 units below row 8, at left 4400 and 7300.
            ' They show the tax mode and the payment mode.
            Text1(9 * 2 + 10 + 1).Visible = True
            Text1(9 * 2 + 10 + 1).Enabled = False
            Text1(9 * 2 + 10 + 1).Top = Label1(9 - 1).Top + ScrRate * 350
            Text1(9 * 2 + 10 + 1).Left = ScrRate2 * 4400
            Text1(9 * 2 + 10 + 1).Height = ScrRate * 300
            Text1(9 * 2 + 10 + 1).Width = ScrRate2 * 1500
            ' The tax-mode text follows the same TXJN test that chose whether UNTAXAMT was
            ' included in the payable.
            If (Trim(TXJN) = "Y") Or (Trim(TXJN) = "y") Then
                Text1(9 * 2 + 10 + 1).Text = "應稅分開付"
            Else
                Text1(9 * 2 + 10 + 1).Text = "應稅一起付"
            End If
            Text1(9 * 2 + 10 + 2).Visible = True
            Text1(9 * 2 + 10 + 2).Enabled = False
            Text1(9 * 2 + 10 + 2).Top = Label1(9 - 1).Top + ScrRate * 350
            Text1(9 * 2 + 10 + 2).Left = ScrRate2 * 7300
            Text1(9 * 2 + 10 + 2).Height = ScrRate * 300
            Text1(9 * 2 + 10 + 2).Width = ScrRate2 * 1500
            ' A paid mark of "J" or a SORM of "1" shows one caption. Every other combination shows
            ' the other caption.
            If SOMP = "J" Then
                Text1(9 * 2 + 10 + 2).Text = "數單一起付"
            Else
                If Trim(SORM) = "1" Then
                    Text1(9 * 2 + 10 + 2).Text = "數單一起付"
                Else
                    Text1(9 * 2 + 10 + 2).Text = "一單一單付"
                End If
            End If
            ' Lays out the breakdown as two columns. Odd indexes go at left 3700 and even indexes
            ' at left 6600, and each pair shares a row. For example, with row 8's top at 2700,
            ' labels 9 and 10 are both at 2700+600+300 = 3600, and labels 17 and 18 are both at
            ' 2700+600+2700 = 6000.
            Lti = 9
            Do While Lti <= 9 + 9
                Label1(Lti).Visible = True
                If Lti = 9 Or Lti = 11 Or Lti = 13 Or Lti = 15 Or Lti = 17 Then
                    Label1(Lti).Top = Label1(9 - 1).Top + ScrRate * 600 + ScrRate * (Lti - (9 - 1)) * 300
                    Label1(Lti).Left = ScrRate2 * 3700
                    Label1(Lti).Width = ScrRate2 * 1500
                    Label1(Lti).Height = ScrRate * 300
                End If
                If Lti = 10 Or Lti = 12 Or Lti = 14 Or Lti = 16 Or Lti = 18 Then
                    Label1(Lti).Top = Label1(9 - 1).Top + ScrRate * 600 + ScrRate * (Lti - (9)) * 300
                    Label1(Lti).Left = ScrRate2 * 6600
                    Label1(Lti).Width = ScrRate2 * 1500
                    Label1(Lti).Height = ScrRate * 300
                End If

                Text1(Lti).Visible = True
                Text1(Lti).Enabled = False
                Text1(Lti).Top = Label1(Lti).Top
                ' Each value box sits 1500 units to the right of its label, which is the label's
                ' own width. This keeps the value in its column and away from the neighbouring
                ' label at 6600.
                Text1(Lti).Left = Label1(Lti).Left + ScrRate2 * 1500
                Text1(Lti).Height = ScrRate * 300
                Text1(Lti).Width = ScrRate2 * 1350
                Lti = Lti + 1
            Loop

            ' Boxes 9 to 18 receive the formatted figures in the same order as captions 9 to 18.
            ' Box 11 gets the tax amount MINVTXA and box 18 gets the total payable CBEPAY.
            Text1(9 + 0).Text = MPSHA
            Text1(9 + 1).Text = MDNTA
            Text1(9 + 2).Text = MINVTXA
            Text1(9 + 3).Text = MADVR
            Text1(9 + 4).Text = MINAA
            Text1(9 + 5).Text = MINAB
            Text1(9 + 6).Text = MOUAA
            Text1(9 + 7).Text = MOUAB
            Text1(9 + 8).Text = MPPAY
            Text1(9 + 9).Text = CBEPAY
        End If
    End Sub
End Class
