' Handles a double-click on List2 by loading the matching Rs5 record and turning the Label1 and
' Text1 control arrays into an edit panel for it. List1 is first moved to List2's index, and
' List1's text is read as the ITMREC key of the row to find. When PRTFORM is "CAC", the panel
' shows the invoice, deduction and subsidy fields of that one row. Otherwise the code compares the
' row's payment mode with OSORM and may reset or mark every row that shares its CODE. It then
' shows two sets of cheque fields and an amount-due breakdown, either for the single row (SORM
' "2") or summed over all rows of the CODE. Results are kept in variables not declared here
' (OCHK*, M*, N*, TBEPAY, CBEPAY), and focus goes to Text1(0), or back to List2 when the user
' keeps the old payment mode.
Imports ADODB
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text1 indexes 0 to 18 hold data and 20 to 30 hold grey hint boxes; each hint is placed to
    ''' the right of Text1(I) as Text1(I + 20).
    ''' </summary>
    Private Sub List2_DblClick()
        Dim I As Integer
        ' The "CAC" branch edits invoice and adjustment data for one row and always exits before
        ' the payment logic below.
        If PRTFORM = "CAC" Then
            ' List1 and List2 share indexes, so this selects the List1 entry whose text holds the
            ' record key that goes with the clicked List2 line.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            ' Requery first so the search sees rows changed since the recordset was opened, then
            ' search for the row whose ITMREC equals the key.
            Rs5.Find("ITMREC='" & PiRec & "'", 0, 1, 1)
            ' If no row matches, the panel is left exactly as it was.
            If Rs5.EOF Then Exit Sub
            ' The labels read: invoice percent, or invoice amount, no-invoice flag, two deduction
            ' name/amount pairs, two subsidy name/amount pairs, shipment amount, discount, invoice
            ' net, tax, invoice total and invoice number.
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
            ' Each field follows the same pattern: a DBNull value shows as an empty box, anything
            ' else is shown as its text.
            If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                Text1(0).Text = Rs5.Fields("UNPCNT").Value
            Else
                Text1(0).Text = ""
            End If
            ' MaxLength also drives the box width in the layout loop (125 units per character), so
            ' changing it resizes the box.
            Text1(0).MaxLength = 6
            Text1(20).Text = "請輸數字, 不要輸 % "
            If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                Text1(1).Text = Rs5.Fields("UNNETAMT").Value
            Else
                Text1(1).Text = ""
            End If
            Text1(1).MaxLength = 10
            Text1(21).Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
                Text1(2).Text = Rs5.Fields("TFRMRK").Value
            Else
                Text1(2).Text = ""
            End If
            Text1(2).MaxLength = 2
            Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"
            If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                Text1(3).Text = Rs5.Fields("INARMK").Value
            Else
                Text1(3).Text = ""
            End If
            Text1(3).MaxLength = 10
            Text1(23).Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                Text1(4).Text = Rs5.Fields("OTINA").Value
            Else
                Text1(4).Text = ""
            End If
            Text1(4).MaxLength = 10
            Text1(24).Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                Text1(5).Text = Rs5.Fields("INBRMK").Value
            Else
                Text1(5).Text = ""
            End If
            Text1(5).MaxLength = 10
            Text1(25).Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                Text1(6).Text = Rs5.Fields("OTINB").Value
            Else
                Text1(6).Text = ""
            End If
            Text1(6).MaxLength = 10
            Text1(26).Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                Text1(7).Text = Rs5.Fields("OUTARMK").Value
            Else
                Text1(7).Text = ""
            End If
            Text1(7).MaxLength = 10
            Text1(27).Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                Text1(8).Text = Rs5.Fields("OTOUTA").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 10
            Text1(28).Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                Text1(9).Text = Rs5.Fields("OUTBRMK").Value
            Else
                Text1(9).Text = ""
            End If
            Text1(9).MaxLength = 10
            Text1(29).Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                Text1(10).Text = Rs5.Fields("OTOUTB").Value
            Else
                Text1(10).Text = ""
            End If
            Text1(10).MaxLength = 10
            Text1(30).Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                Text1(11).Text = Rs5.Fields("PSHAMT").Value
            Else
                Text1(11).Text = ""
            End If
            ' The discount box is filled only when both the rate and the discount amount are
            ' present, and shows them as "rate  =  amount".
            If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
            Else
                Text1(12).Text = ""
            End If
            ' UNNETAMT feeds both the editable amount box Text1(1) and the read-only invoice-net
            ' box Text1(13).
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
            If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                Text1(16).Text = Rs5.Fields("UNINVNBR").Value
            Else
                Text1(16).Text = ""
            End If
            ' Only the invoice number keeps a length limit among the read-only rows, because it
            ' stays editable.
            Text1(16).MaxLength = 15
            ' Rows are 300 units apart, scaled by ScrRate vertically and ScrRate2 horizontally:
            ' row 0 has its top at 300*ScrRate and row 16 at 5100*ScrRate.
            For I = 0 To 16
                Label1(I).Visible = True
                Label1(I).Top = ScrRate * (300 + I * 300)
                Label1(I).Left = ScrRate2 * 3700
                Label1(I).Height = ScrRate * 300
                Label1(I).Width = ScrRate2 * 1900
                ' Fields 0 to 10 and the invoice number 16 can be edited; 11 to 15 are computed
                ' amounts shown read-only.
                If I <= 10 Or I = 16 Then Text1(I).Enabled = True Else _
                                                                   Text1(I).Enabled = False
                Text1(I).Visible = True
                Text1(I).Top = Label1(I).Top
                ' Each box starts where its label ends: 3700 + 1900 = 5600 scaled units from the
                ' left.
                Text1(I).Left = Label1(I).Left + Label1(I).Width
                Text1(I).Height = ScrRate * 300
                If I <= 10 Then
                    ' For MaxLength 10 the box is 1250 units wide, so its hint starts at 6850 and
                    ' fills the remaining 2750 units up to the 9600 right edge.
                    Text1(I).Width = ScrRate2 * 125 * Text1(I).MaxLength
                    Text1(I + 20).Visible = True
                    Text1(I + 20).Top = Text1(I).Top
                    Text1(I + 20).Left = Text1(I).Left + Text1(I).Width
                    Text1(I + 20).Height = Text1(I).Height
                    Text1(I + 20).Width = ScrRate2 * 9600 - Text1(I + 20).Left
                    Text1(I + 20).Enabled = False
                Else
                    ' Rows 11 to 16 have no hint box, so the data box itself stretches to the 9600
                    ' right edge.
                    Text1(I).Width = ScrRate2 * 9600 - Text1(I).Left
                End If
            Next I
            Text1(0).Focus()
            Exit Sub
        End If

        ' Payment branch: it looks up the clicked row again the same way as the "CAC" branch.
        List1.SelectedIndex = List2.SelectedIndex
        PiRec = Val(List1.Text)
        Rs5.Requery()
        Rs5.Find("ITMREC='" & PiRec & "'", 0, 1, 1)
        If Rs5.EOF Then Exit Sub
        ' MFA keeps this row's CODE, and SOMP keeps its stored payment-mode mark, which is either
        ' "J", "S" or something else.
        MFA = Rs5.Fields("CODE").Value
        SOMP = Trim(Rs5.Fields("PAIDMRK").Value)
        ' NOSAME becomes "Y" only for two pairs: a stored "J" with OSORM "2", or a stored "S" with
        ' OSORM "1"; every other pair counts as matching.
        If SOMP = "J" And Trim(OSORM) = "2" Then
            NOSAME = "Y"
        Else
            If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                NOSAME = "Y"
            Else
                NOSAME = "N"
            End If
        End If

        If NOSAME = "Y" Then
            If SOMP = "J" And Trim(OSORM) = "2" Then
                ' The message warns that switching the payment mode first sets the payment amounts
                ' already entered back to 0.
                MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            End If
            If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            End If
            ' The reply is compared only with MsgBoxResult.Yes; any other answer counts as No.
            STYLE = CInt(524292)
            MSGREPLY = MsgBox(MSG, STYLE)
            If MSGREPLY = MsgBoxResult.Yes Then
                Rs5.Requery()
                Rs5.Index = "CODE"
                ' Seek on the CODE index lands on the first row with this code; the loop then
                ' walks forward while CODE still matches, so it relies on rows with the same code
                ' being next to each other in index order.
                Rs5.Seek(ExpTableStru.MFA)
                If Not Rs5.EOF Then
                    Do
                        If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                            ' Clearing PPAIDAMT, the two cheque amounts and the marks turns every
                            ' row of the code back into an unpaid row with no stored mode, and
                            ' each row is written with Update before moving on.
                            Rs5.Fields("PPAIDAMT").Value = 0
                            Rs5.Fields("SENDMRK").Value = ""
                            Rs5.Fields("PAIDMRK").Value = ""
                            Rs5.Fields("CHKAMT").Value = 0
                            Rs5.Fields("CHKAM2").Value = 0
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                End If

                ' After the reset the modes no longer conflict, so the code carries on to the
                ' normal payment panel.
                NOSAME = "N"
            Else
                ' Declining keeps NOSAME at "Y", which skips the panel and returns focus to List2
                ' at the end.
                NOSAME = "Y"
            End If
        End If
        If NOSAME = "N" Then

            MSG = "你是否要將這張付款明細印出來 !!"
            STYLE = CInt(524292)
            MSGREPLY = MsgBox(MSG, STYLE)
            ' Yes puts "*" in CHOS1 of every row of the code, marking them for printing; No clears
            ' the mark on the same rows.
            If MSGREPLY = MsgBoxResult.Yes Then
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA)
                If Not Rs5.EOF Then
                    Do
                        If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                            Rs5.Fields("CHOS1").Value = "*"
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                End If
            Else
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA)
                If Not Rs5.EOF Then
                    Do
                        If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                            Rs5.Fields("CHOS1").Value = ""
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                End If
            End If
            ' The code is looked up again so the cursor sits on the first row of the code, because
            ' the marking loops above moved it past the group.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.Seek(ExpTableStru.MFA)
            TBEPAY = 0
            ' SORM "2" shows a single row; any other value sums all rows of the code in the branch
            ' below.
            If Trim(SORM) = "2" Then
                ACFA = Rs5.Fields("CODE").Value
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                ' The O* variables keep the cheque values as they were loaded, next to what the
                ' user will type into the boxes.
                If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                    Text1(0).Text = Rs5.Fields("CHKNBR").Value
                    OCHKN = Rs5.Fields("CHKNBR").Value
                Else
                    Text1(0).Text = ""
                    OCHKN = ""
                End If
                Text1(0).MaxLength = 14

                'OCHKA = 現有的付款金額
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

                'OCHKA2 = 現有的付款金額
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
                If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                    Text1(8).Text = Rs5.Fields("UNINVNBR").Value
                Else
                    Text1(8).Text = ""
                End If
                Text1(8).MaxLength = 15
                ' Each amount is formatted for display, and a DBNull or zero value is written back
                ' as 0 so the sums below never meet DBNull.
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) And Rs5.Fields("PSHAMT").Value <> 0 Then
                    MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                Else
                    ' A zero or missing amount still shows as "0.0" because of the format's "0.0"
                    ' tail.
                    MPSHA = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("PSHAMT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) And Rs5.Fields("PPAIDAMT").Value <> 0 Then
                    MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else
                    MPPAY = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("PPAIDAMT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Rs5.Fields("DSCNT").Value <> 0 Then
                    ' A discount rate such as 5 shows as "5.0%"; a zero or missing rate shows
                    ' nothing in the discount label.
                    MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                Else
                    MDNT = ""
                    Rs5.Fields("DSCNT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) And Rs5.Fields("PDCNTAMT").Value <> 0 Then
                    MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                Else
                    MDNTA = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("PDCNTAMT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) And Rs5.Fields("ADVREST").Value <> 0 Then
                    MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    MADVR = Format(CInt("0"), "###,###,##0.0")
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
                If Not IsDBNull(Rs5.Fields("OTINA").Value) And Rs5.Fields("OTINA").Value <> 0 Then
                    MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else
                    MINAA = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("OTINA").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("OTINB").Value) And Rs5.Fields("OTINB").Value <> 0 Then
                    MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else
                    MINAB = Format(CInt("0"), "###,###,##0.0")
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
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) And Rs5.Fields("OTOUTA").Value <> 0 Then
                    MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else
                    MOUAA = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("OTOUTA").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) And Rs5.Fields("OTOUTB").Value <> 0 Then
                    MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else
                    MOUAB = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("OTOUTB").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) And Rs5.Fields("UNNETAMT").Value <> 0 Then
                    MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                Else
                    MINVNEA = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("UNNETAMT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                    MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    MINVTXA = Format(CInt("0"), "###,###,##0.0")
                    Rs5.Fields("UNTAXAMT").Value = 0
                End If
                ' A zero or missing taxable percent defaults to 100 and is saved as 100.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) And Rs5.Fields("UNPCNT").Value <> 0 Then
                    EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                Else
                    EUNIP = Format(CInt("100"), "###,###,##0.0")
                    Rs5.Fields("UNPCNT").Value = 100
                End If

                ' These two fields are only set to 0 when null, because they are used in the
                ' amount-due formula below.
                If IsDBNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
                If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0

                ' One Update writes all the zero defaults filled in above.
                Rs5.Update()
                ' When TXJN is "Y" or "y", tax is paid separately and left out of the amount due;
                ' otherwise UNTAXAMT is added.
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    ' Example: PSHAMT 10000, PDCNTAMT 500, ADVREST 1000, ADVUSED 0, OTINA 200,
                    ' OTOUTA 100 and other terms 0 give MBEPAY 8400; BRDPAY is the same total
                    ' without the advance terms, here 9400.
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                Else
                    ' With the same numbers and UNTAXAMT 475, MBEPAY = 10000 - 500 + 475 - 1000 -
                    ' 200 + 100 = 8875, and BRDPAY is 9875.
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                End If
                ' A negative amount due is clamped to 0 before paid money is taken off.
                If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0

                ' With MBEPAY 8875 and PPAIDAMT 3000, TBEPAY becomes 5875; because the clamp comes
                ' first, TBEPAY can still go negative if more was paid than is due.
                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value

                CBEPAY = Format(TBEPAY, "###,###,##0.0")
            Else
                ' Group branch: the cheque fields come from the first row of the code, and the
                ' amounts below are totals over every row of the code.
                If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                    Text1(0).Text = Rs5.Fields("CHKNBR").Value
                    OCHKN = Rs5.Fields("CHKNBR").Value
                Else
                    Text1(0).Text = ""
                    OCHKN = ""
                End If
                Text1(0).MaxLength = 14

                'OCHKA = 現有的付款金額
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

                'OCHKA2 = 現有的付款金額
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
                If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                    Text1(8).Text = Rs5.Fields("UNINVNBR").Value
                Else
                    Text1(8).Text = ""
                End If
                Text1(8).MaxLength = 15
                ' All running totals start at zero here, because they are filled by the row loop
                ' that follows.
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
                ' The group view has no single taxable percent, so the tax label shows an empty
                ' percent.
                EUNIP = ""
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA)
                If Not Rs5.EOF Then
                    ' OFA fixes the code of the group so the loop can tell when it has left it.
                    OFA = Rs5.Fields("CODE").Value
' Loop head: ExpTableStru.MFA, ACFA, PKPI and PKBT are taken from each row, so after the loop they
' hold the values of the last row that was read.
Q9001:
                    ExpTableStru.MFA = Rs5.Fields("CODE").Value
                    ACFA = ExpTableStru.MFA
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    ' When the code changes, control skips past the End If to Q9002, so only
                    ' consecutive rows of the starting code are summed.
                    If ExpTableStru.MFA = OFA Then
                        NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                        NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                        NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            ' The advance counted for a row is ADVREST + ADVUSED, capped at that
                            ' row's net amount. Example: an advance of 12000 against a net of 9875
                            ' adds only 9875 to NADVR.
                            If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - _
                                Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                            Else
                                NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - _
                                Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            End If
                        Else
                            If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                               Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                            Else
                                NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                                Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            End If
                        End If
                        NINAA = NINAA + Rs5.Fields("OTINA").Value
                        NINAB = NINAB + Rs5.Fields("OTINB").Value
                        NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                        NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                        ' Invoice net and tax are summed raw, whatever value TXJN has.
                        NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                        NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            ' The per-row amount due uses the same formulas as the single-row
                            ' branch, so the group total equals the sum of the single-row results.
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        Else
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        End If
                        If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0

                        ' TBEPAY collects each row's clamped amount due minus what that row
                        ' already paid; GBEPAY collects the amounts due before paid money is taken
                        ' off.
                        TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value

                        GBEPAY = GBEPAY + MBEPAY

                        Rs5.MoveNext()
                        ' The loop also ends when it reaches the last record, so a code at the end
                        ' of the index does not stop the totals.
                        If Rs5.EOF Then GoTo Q9002 Else GoTo Q9001
                    End If
' The totals are formatted like the single-row fields; the deduction and subsidy names are
' replaced by generic labels because each row can have its own names.
Q9002:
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
            ' Layout shared by both payment branches: nine editable cheque and invoice rows, then
            ' a two-column read-only breakdown.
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
            ' MDNT is "" in the group view, so the discount label shows no rate there.
            Label1(10).Text = "- 折扣: " & MDNT & " "
            Label1(11).Text = "+ 應稅 " & EUNIP & "% :"
            Label1(12).Text = "- 預付款: "
            Label1(13).Text = "- " & MINRA & ": "
            Label1(14).Text = "- " & MINRB & ": "
            Label1(15).Text = "+ " & MOURA & ": "
            Label1(16).Text = "+ " & MOURB & ": "
            Label1(17).Text = "- 已付貨款: "
            Label1(18).Text = "= 應付總額: "
            ' Rows 0 to 8 use the same layout as the "CAC" panel: each label is 1900 units wide at
            ' left 3700, with a hint box Text1(I + 20) to the right of the data box.
            For I = 0 To 8
                Label1(I).Visible = True
                Label1(I).Top = ScrRate * (300 + I * 300)
                Label1(I).Left = ScrRate2 * 3700
                Label1(I).Height = ScrRate * 300
                Label1(I).Width = ScrRate2 * 1900

                If I <= 8 Then Text1(I).Enabled = True : Text1(I).Enabled = True Else _
                                                       Text1(I).Enabled = False
                Text1(I).Visible = True
                Text1(I).Top = Label1(I).Top
                Text1(I).Left = Label1(I).Left + Label1(I).Width
                Text1(I).Height = ScrRate * 300
                If I <= 8 Then
                    ' For MaxLength 14 the box is 1750 units wide; the hints are filled in after
                    ' this loop.
                    Text1(I).Width = ScrRate2 * 125 * Text1(I).MaxLength
                    Text1(I + 20).Visible = True
                    Text1(I + 20).Top = Text1(I).Top
                    Text1(I + 20).Left = Text1(I).Left + Text1(I).Width
                    Text1(I + 20).Height = Text1(I).Height
                    Text1(I + 20).Width = ScrRate2 * 9600 - Text1(I + 20).Left
                    Text1(I + 20).Enabled = False
                Else : Text1(I).Width = ScrRate2 * 9600 - Text1(I).Left : End If
            Next I
            Text1(20).Text = "最多 14 碼"
            Text1(21).Text = "請輸數字"
            Text1(22).Text = "12 碼, 中文只能 6 碼"
            Text1(23).Text = "14 碼, 中文只能 7 碼"
            Text1(24).Text = "最多 14 碼"
            Text1(25).Text = "請輸數字"
            Text1(26).Text = "12 碼, 中文只能 6 碼"
            Text1(27).Text = "14 碼, 中文只能 7 碼"
            ' Text1(28), the hint beside the invoice number, is left empty; Text1(29) and
            ' Text1(30) are then reused as two read-only mode indicators under row 8.
            Text1(28).Text = ""
            Text1(29).Visible = True
            Text1(29).Enabled = False
            ' The indicators sit 350 units below row 8, above the breakdown, whose first row
            ' starts 900 units below row 8.
            Text1(29).Top = Label1(8).Top + ScrRate * 350
            Text1(29).Left = ScrRate2 * 4400
            Text1(29).Height = ScrRate * 300
            Text1(29).Width = ScrRate2 * 1500
            ' The tax-mode text follows the same TXJN test as the amount-due formulas.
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
            ' The text shows several orders paid together when the stored mark is "J" or SORM is
            ' "1", and one order at a time otherwise.
            If SOMP = "J" Then
                Text1(30).Text = "數單一起付"
            Else
                If Trim(SORM) = "1" Then
                    Text1(30).Text = "數單一起付"
                Else
                    Text1(30).Text = "一單一單付"
                End If
            End If


            For I = 9 To 18
                Label1(I).Visible = True
                If I = 9 Or I = 11 Or I = 13 Or I = 15 Or I = 17 Then
                    ' For I = 9 the offset is 600 + 300 = 900; I = 11 gives 1500, so each
                    ' left-column row moves down 600 units.
                    Label1(I).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I - 8) * 300
                    Label1(I).Left = ScrRate2 * 3700
                    Label1(I).Width = ScrRate2 * 1500
                    Label1(I).Height = ScrRate * 300
                End If
                If I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                    ' Using I - 9 puts I = 10 on the same row as 9 (offset 900) and I = 12 beside
                    ' 11.
                    Label1(I).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I - 9) * 300
                    Label1(I).Left = ScrRate2 * 6600
                    Label1(I).Width = ScrRate2 * 1500
                    Label1(I).Height = ScrRate * 300
                End If
                Text1(I).Visible = True
                Text1(I).Enabled = False
                Text1(I).Top = Label1(I).Top
                ' Each value box sits 1500 units to the right of its label, which fits inside the
                ' 2900-unit gap between the two columns.
                Text1(I).Left = Label1(I).Left + ScrRate2 * 1500
                Text1(I).Height = ScrRate * 300
                Text1(I).Width = ScrRate2 * 1350
            Next I
            ' The boxes follow the label signs: shipment, minus discount, plus tax, minus advance,
            ' minus the two deductions, plus the two subsidies, minus already paid, and equals the
            ' amount due.
            Text1(9).Text = MPSHA
            Text1(10).Text = MDNTA
            Text1(11).Text = MINVTXA
            Text1(12).Text = MADVR
            Text1(13).Text = MINAA
            Text1(14).Text = MINAB
            Text1(15).Text = MOUAA
            Text1(16).Text = MOUAB
            Text1(17).Text = MPPAY
            ' CBEPAY is TBEPAY, the amount already paid taken off, formatted as ###,###,##0.0.
            Text1(18).Text = CBEPAY
            Text1(0).Focus()
        Else : List2.Focus()
        End If
    End Sub


End Class
