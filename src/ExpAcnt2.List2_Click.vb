' Handles a click on List2 by finding the matching Rs5 record and filling a read-only detail panel
' of Label1/Text1 controls from it. List2 and List1 are parallel lists, so List1's entry at the
' clicked index supplies the ITMREC key. When PRTFORM is "CAC" the panel shows sixteen invoice
' figures taken straight from the record. Otherwise it shows two payment-instrument entries and an
' invoice number, with a payable breakdown computed either for that one record (SORM "2") or
' summed over the run of records sharing its CODE. The results stay in form-level variables (M*,
' N*, TBEPAY, CBEPAY, OCHK*, ACFA, PKPI, PKBT), so they outlive this handler.
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    'Event procedure
    Private Sub List2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.Click
        ' Loop index shared by every layout loop below.
        Dim I As Integer
        ' PRTFORM picks the view: "CAC" gives the invoice-figure panel, and any other value gives
        ' the payment panel with computed totals.
        If PRTFORM = "CAC" Then

            ' Selecting the same index in List1 makes List1.Text the key that sits beside the
            ' clicked List2 entry.
            List1.SelectedIndex = List2.SelectedIndex
            ' Val reads only the leading numeric part of the text, so "123 ABC" gives 123, and
            ' text that does not start with a number gives 0.
            PiRec = Val(List1.Text)

            ' Requery reloads the rows from the source, so edits saved elsewhere are seen before
            ' the search.
            Rs5.Requery()


            ' A start bookmark of 1 (adBookmarkFirst) makes Find scan from the first row, not from
            ' the current one. The key is quoted as text, so PiRec 123 builds the criteria
            ' ITMREC='123'.
            Rs5.Find("ITMREC='" & PiRec & "'", 0, ADODB.SearchDirectionEnum.adSearchForward, 1)

            ' With no match Find leaves the cursor at EOF and nothing is redrawn, so the panel
            ' keeps whatever it showed before.
            If Rs5.EOF Then
            Else
                ' Stacks sixteen rows 300 units apart, scaled vertically by ScrRate: row 0 sits at
                ' 300*ScrRate and row 15 at 4800*ScrRate. Labels sit at 3700 and text boxes follow
                ' each label directly.
                For I = 0 To 15
                    Label1(I).Visible = True
                    Label1(I).Top = ScrRate * (300 + I * 300)
                    Label1(I).Left = ScrRate2 * 3700
                    Label1(I).Height = ScrRate * 300
                    Label1(I).Width = ScrRate2 * 1900

                    ' The boxes are disabled because this view only shows the figures and takes no
                    ' input.
                    Text1(I).Enabled = False
                    Text1(I).Visible = True
                    Text1(I).Top = Label1(I).Top
                    Text1(I).Left = Label1(I).Left + Label1(I).Width
                    Text1(I).Height = ScrRate * 300
                    ' The width runs each box out to the 9600 right edge, scaled by ScrRate2,
                    ' whatever its left position is.
                    Text1(I).Width = (ScrRate2 * 9600 - Text1(I).Left)
                Next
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

                ' Every null field shows as an empty box, because assigning DBNull to Text would
                ' fail.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text1(0).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    ' UNNETAMT fills this box and also Text1(13) further down.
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
                ' The discount is shown only when both the rate and the amount are present, as
                ' rate and amount joined by " = ", for example "10  =  500".
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                    Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text1(12).Text = ""
                End If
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

            ' Same lookup as the "CAC" branch: mirror the selection, read the key, reload, then
            ' search from the first row.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)

            Rs5.Requery()


            Rs5.Find("ITMREC='" & PiRec & "'", 0, ADODB.SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then
            Else
                ' MFA keeps the record's CODE, which the grouped pass below uses to seek the whole
                ' group. SOMP keeps the paid mark that later chooses the payment-mode caption.
                MFA = Rs5.Fields("CODE").Value
                SOMP = Rs5.Fields("PAIDMRK").Value
                ' TBEPAY is the running balance due, and it must start at zero before either
                ' branch adds to it.
                TBEPAY = 0
                ' SORM "2" computes figures for this single record only. Any other value totals
                ' every record with the same CODE.
                If Trim(SORM) = "2" Then
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    ' Each OCHK* variable keeps the value as it was loaded, or "" / 0 when the
                    ' field is null, so it can be compared with what ends up in the box.
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    ' MaxLength here also sets the box width in the layout loop, at 125 units per
                    ' character.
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
                    ' AndAlso stops the zero test from running on DBNull. A null or zero amount
                    ' shows as "0.0", and a zero is written back into the field so the formulas
                    ' below only add numbers.
                    If Not IsDBNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                        ' The mask groups thousands and keeps one decimal, so 1234567.89 shows as
                        ' "1,234,567.9".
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
                    ' The discount rate shows as a percentage such as "12.5%". When it is missing
                    ' or zero the caption part stays blank instead of showing "0.0%".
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
                    ' A missing or zero taxable percentage defaults to 100, both in the record and
                    ' in the caption value EUNIP.
                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' These two fields are not shown, but the formulas use ADVUSED, so a null in
                    ' it is replaced with 0 first.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                        Rs5.Fields("PAIDAMT").Value = 0
                    End If
                    ' Update saves the zero and 100 defaults written above, so later reads of this
                    ' record find numbers instead of nulls.
                    Rs5.Update()
                    ' TXJN "Y" or "y" means tax is paid separately, so UNTAXAMT is left out of the
                    ' amount due. Any other value adds it in.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        ' MBEPAY is shipment minus discount, advances, and deductions, plus
                        ' subsidies. BRDPAY is the same without the advance terms. Example with
                        ' tax included: PSHAMT 10000, PDCNTAMT 500, UNTAXAMT 475, ADVREST 2000,
                        ' ADVUSED 0, OTINA 100, OTOUTA 50 gives MBEPAY 7925 and BRDPAY 9925.
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' A negative amount due, such as when advances exceed the bill, is clamped to
                    ' 0.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    ' The balance subtracts what has already been paid, and this result is not
                    ' clamped: 7925 with PPAIDAMT 3000 leaves 4925, while an overpayment shows as
                    ' negative.
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else
                    ' Grouped mode: the check fields still come from the clicked record, but the
                    ' money figures are summed over every record sharing its CODE.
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
                    ' The N* totals and TBEPAY/GBEPAY are cleared so that figures from an earlier
                    ' click do not carry over.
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
                    ' A blank EUNIP leaves the taxable-percentage caption as "+ 應稅 % :" in grouped
                    ' mode.
                    EUNIP = ""
                    ' Seek needs an index, so the set is reloaded and CODE is selected as the
                    ' index. Seek then places the cursor on the first record whose CODE equals
                    ' MFA, moving away from the clicked record.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF = False Then
                        ' OFA fixes the group's CODE. Because the CODE index keeps equal codes
                        ' next to each other, the loop can stop at the first record with a
                        ' different code.
                        OFA = Rs5.Fields("CODE").Value
                        Do While True
                            MFA = Rs5.Fields("CODE").Value
                            ACFA = MFA
                            PKPI = Rs5.Fields("PINUMBER").Value
                            PKBT = Rs5.Fields("PKNO").Value
                            ' A record with a different CODE ends the group. MFA, ACFA, PKPI and
                            ' PKBT have already been overwritten with that record's values before
                            ' the exit.
                            If MFA = OFA Then
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' The advance counted for one record is capped at that
                                    ' record's gross payable. For example, ADVREST+ADVUSED of 3000
                                    ' against a gross of 2500 adds only 2500 to NADVR.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                Else
                                    ' This is the same cap with UNTAXAMT included in the gross,
                                    ' for when tax is paid together with the goods.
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
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' The per-record amount due uses the same formulas as the
                                    ' single-record branch, so the grouped totals match the sum of
                                    ' single views.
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
                                ' TBEPAY adds each clamped amount due minus its paid amount.
                                ' GBEPAY adds the clamped amounts alone.
                                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                GBEPAY = GBEPAY + MBEPAY
                                ' The loop also ends when the last record belongs to the group.
                                Rs5.MoveNext()
                                If Rs5.EOF Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                        ' The totals are formatted for display. MDNT stays blank because a
                        ' discount rate cannot be summed across records.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        MDNT = ""
                        MDNTA = Format(NDNTA, "###,###,##0.0")
                        MADVR = Format(NADVR, "###,###,##0.0")
                        ' In grouped mode the deduction and subsidy captions are fixed generic
                        ' labels instead of each record's own remarks.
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

                        ' If Seek finds nothing, none of the M* strings or CBEPAY are set here,
                        ' and they keep the values from earlier clicks.
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    End If
                End If
                ' Both payment modes share these captions. Labels 9 to 18 form the breakdown lines
                ' from shipment amount down to total due.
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
                Label1(10).Text = "- 折扣: " + MDNT + " "
                ' EUNIP is inserted as shown, for example "+ 應稅 100.0% :", where 100 is the
                ' single-record default.
                Label1(11).Text = "+ 應稅 " + EUNIP + "% :"
                Label1(12).Text = "- 預付款: "
                Label1(13).Text = "- " + MINRA + ": "
                Label1(14).Text = "- " + MINRB + ": "
                Label1(15).Text = "+ " + MOURA + ": "
                Label1(16).Text = "+ " + MOURB + ": "
                Label1(17).Text = "- 已付貨款: "
                Label1(18).Text = "= 應付總額: "
                ' Rows 0 to 8 hold the editable-looking fields. Each one gets a hint box
                ' Text1(I+20) to its right, and all of them are disabled.
                For I = 0 To 8
                    Label1(I).Visible = True
                    Label1(I).Top = ScrRate * (300 + I * 300)
                    Label1(I).Left = ScrRate2 * 3700
                    Label1(I).Height = ScrRate * 300
                    Label1(I).Width = ScrRate2 * 1900
                    Text1(I).Enabled = False
                    Text1(I).Visible = True
                    Text1(I).Top = Label1(I).Top
                    Text1(I).Left = Label1(I).Left + Label1(I).Width
                    Text1(I).Height = ScrRate * 300
                    If I <= 8 Then
                        ' The width follows the field's MaxLength: 14 characters gives 125*14 =
                        ' 1750 units, scaled by ScrRate2.
                        Text1(I).Width = ScrRate2 * 125 * Text1(I).MaxLength
                        Text1(I + 20).Visible = True
                        Text1(I + 20).Top = Text1(I).Top
                        Text1(I + 20).Left = Text1(I).Left + Text1(I).Width
                        Text1(I + 20).Height = Text1(I).Height
                        Text1(I + 20).Width = ScrRate2 * 9600 - Text1(I + 20).Left
                        Text1(I + 20).Enabled = False
                    Else
                        Text1(I).Width = (ScrRate2 * 9600 - Text1(I).Left)
                    End If
                Next
                ' The hints give the length and content rules that match the MaxLength values set
                ' above (14, 10, 12, 14, and so on).
                Text1(20).Text = "最多 14 碼"
                Text1(21).Text = "請輸數字"
                Text1(22).Text = "12 碼, 中文只能 6 碼"
                Text1(23).Text = "14 碼, 中文只能 7 碼"
                Text1(24).Text = "最多 14 碼"
                Text1(25).Text = "請輸數字"
                Text1(26).Text = "12 碼, 中文只能 6 碼"
                Text1(27).Text = "14 碼, 中文只能 7 碼"
                Text1(28).Text = ""
                ' Text1(29) sits one row gap below the invoice-number row and shows the
                ' tax-payment mode chosen by TXJN.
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
                ' Text1(30) shares that row further right and shows whether several orders are
                ' paid together or one at a time.
                Text1(30).Visible = True
                Text1(30).Enabled = False
                Text1(30).Top = Label1(8).Top + ScrRate * 350
                Text1(30).Left = ScrRate2 * 7300
                Text1(30).Height = ScrRate * 300
                Text1(30).Width = ScrRate2 * 1500
                ' A paid mark of "J", or SORM "1", means several orders are paid together. Any
                ' other combination means one order at a time.
                If SOMP = "J" Then
                    Text1(30).Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        Text1(30).Text = "數單一起付"
                    Else
                        Text1(30).Text = "一單一單付"
                    End If
                End If
                ' The breakdown is laid out in two columns. Odd indices go at left 3700 and even
                ' ones at 6600, and each pair shares a row: 9 and 10 sit at Label1(8).Top +
                ' (600+300)*ScrRate, 11 and 12 at +(600+600)*ScrRate, and so on.
                For I = 9 To 18
                    Label1(I).Visible = True
                    If I = 9 Or I = 11 Or I = 13 Or I = 15 Or I = 17 Then
                        Label1(I).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I - 8) * 300
                        Label1(I).Left = ScrRate2 * 3700
                        Label1(I).Width = ScrRate2 * 1500
                        Label1(I).Height = ScrRate * 300
                    End If
                    If I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                        Label1(I).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I - 9) * 300
                        Label1(I).Left = ScrRate2 * 6600
                        Label1(I).Width = ScrRate2 * 1500
                        Label1(I).Height = ScrRate * 300
                    End If
                    Text1(I).Visible = True
                    Text1(I).Enabled = False
                    Text1(I).Top = Label1(I).Top
                    ' Each value box starts 1500 units right of its label, which is the label's
                    ' width, so it sits flush against the label.
                    Text1(I).Left = Label1(I).Left + ScrRate2 * 1500
                    Text1(I).Height = ScrRate * 300
                    Text1(I).Width = ScrRate2 * 1350
                Next
                ' The boxes show the formatted strings from whichever branch ran, in the same
                ' order as the captions in Label1(9) to Label1(18).
                Text1(9).Text = MPSHA
                Text1(10).Text = MDNTA
                ' The tax amount sits on the "+ 應稅" line, whether or not TXJN included it in the
                ' amount due.
                Text1(11).Text = MINVTXA
                Text1(12).Text = MADVR
                Text1(13).Text = MINAA
                Text1(14).Text = MINAB
                Text1(15).Text = MOUAA
                Text1(16).Text = MOUAB
                Text1(17).Text = MPPAY
                ' CBEPAY is the formatted TBEPAY: the amount due net of payments, for one record
                ' or summed over the CODE group.
                Text1(18).Text = CBEPAY
            End If

        End If
    End Sub
End Class
