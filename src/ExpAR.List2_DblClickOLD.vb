' Handles a double-click on List2 by finding the matching Rs5 row and laying out an editing panel
' of Label1 captions and Text1 boxes on the ExpAR form. When ExpTableStru.PRTFORM is "CAC", the
' panel shows that row's invoice settings (invoice percentage or fixed amount, a no-invoice mark,
' two deductions, two subsidies) plus read-only invoice totals, and the method stops there.
' Otherwise it works on every Rs5 row that shares the picked row's CODE. It may reset their
' payment fields when the stored payment mark disagrees with OSORM, and it sets or clears their
' CHOS1 print mark. It then shows two cheque slots and an invoice number for editing, above a
' read-only summary of the amount still payable, taken from one row or summed over the group
' depending on SORM. List1 and List2 must be parallel lists, because List2's selected index picks
' the List1 entry whose leading number is the ITMREC key.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form
    Private Sub List2_DblClickOLD()
        Dim i As Integer
        ' The condition reads as (PRTFORM = "CAC") = False. Any other PRTFORM falls through the
        ' empty branch to the payment panel below; only "CAC" takes the invoice-settings panel,
        ' which ends in Exit Sub.
        If ExpTableStru.PRTFORM = "CAC" = False Then
        Else
            ' List1 is moved to the same index as List2. Val takes the leading number of List1's
            ' text, e.g. "123 ABC" gives 123, and text that does not start with a digit gives 0.
            ' That number is the ITMREC searched for.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Start value 1 is adBookmarkFirst, so the search always scans forward from the first
            ' row rather than from the current position. A miss leaves Rs5 at EOF, and the handler
            ' leaves without touching the form.
            Rs5.Find("ITMREC='" & PiRec & "'", , SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then Exit Sub
            ' Captions for rows 0 to 15: invoice percentage, or a fixed invoice amount, a
            ' no-invoice mark, two deduction names with amounts, and two subsidy names with
            ' amounts. The last five are the shipment amount, discount, invoice net, invoice tax
            ' and invoice total.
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
            ' Each editable field 0 to 10 is filled from its column, with DBNull shown as an empty
            ' box. It gets a MaxLength that later sets its width, and a guidance text in the
            ' disabled box 20 places higher.
            If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                Text1(0).Text = Rs5.Fields("UNPCNT").Value
            Else
                Text1(0).Text = ""
            End If
            Text1(0).MaxLength = 6
            Text1(20).Text = "請輸數字, 不要輸 % "
            ' UNNETAMT fills both this editable fixed-amount box and the read-only net box 13
            ' further down.
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                Text1(1).Text = Rs5.Fields("UNNETAMT").Value
            Else
                Text1(1).Text = ""
            End If
            Text1(1).MaxLength = 10
            Text1(21).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then
                Text1(2).Text = Rs5.Fields("TFRMRK").Value
            Else
                Text1(2).Text = ""
            End If
            Text1(2).MaxLength = 2
            Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"
            If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                Text1(3).Text = Rs5.Fields("INARMK").Value
            Else
                Text1(3).Text = ""
            End If
            Text1(3).MaxLength = 10
            Text1(23).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
                Text1(4).Text = Rs5.Fields("OTINA").Value
            Else
                Text1(4).Text = ""
            End If
            Text1(4).MaxLength = 10
            Text1(24).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                Text1(5).Text = Rs5.Fields("INBRMK").Value
            Else
                Text1(5).Text = ""
            End If
            Text1(5).MaxLength = 10
            Text1(25).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
                Text1(6).Text = Rs5.Fields("OTINB").Value
            Else
                Text1(6).Text = ""
            End If
            Text1(6).MaxLength = 10
            Text1(26).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                Text1(7).Text = Rs5.Fields("OUTARMK").Value
            Else
                Text1(7).Text = ""
            End If
            Text1(7).MaxLength = 10
            Text1(27).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
                Text1(8).Text = Rs5.Fields("OTOUTA").Value
            Else
                Text1(8).Text = ""
            End If
            Text1(8).MaxLength = 10
            Text1(28).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                Text1(9).Text = Rs5.Fields("OUTBRMK").Value
            Else
                Text1(9).Text = ""
            End If
            Text1(9).MaxLength = 10
            Text1(29).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
                Text1(10).Text = Rs5.Fields("OTOUTB").Value
            Else
                Text1(10).Text = ""
            End If
            Text1(10).MaxLength = 10
            Text1(30).Text = "請輸數字"
            ' Boxes 11 to 15 are display only; the layout loop disables them, and they get no
            ' MaxLength.
            If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                Text1(11).Text = Rs5.Fields("PSHAMT").Value
            Else
                Text1(11).Text = ""
            End If
            ' The discount line needs both the rate and the amount; if either is DBNull the box is
            ' blank. A rate of 5 and an amount of 250 show as "5  =  250".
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
            ' Width grows with MaxLength. At ScrRate2 = 1, a 10-character box is 12 * 1.55 * 10 =
            ' 186 units wide and a 2-character box is 37.2.
            Text1(0).Width = ScrRate2 * 12 * 1.55 * Text1(0).MaxLength
            Text1(1).Width = ScrRate2 * 12 * 1.55 * Text1(1).MaxLength
            Text1(2).Width = ScrRate2 * 12 * 1.55 * Text1(2).MaxLength
            Text1(3).Width = ScrRate2 * 12 * 1.55 * Text1(3).MaxLength
            Text1(4).Width = ScrRate2 * 12 * 1.55 * Text1(4).MaxLength
            Text1(5).Width = ScrRate2 * 12 * 1.55 * Text1(5).MaxLength
            Text1(6).Width = ScrRate2 * 12 * 1.55 * Text1(6).MaxLength
            Text1(7).Width = ScrRate2 * 12 * 1.55 * Text1(7).MaxLength
            Text1(8).Width = ScrRate2 * 12 * 1.55 * Text1(8).MaxLength
            Text1(9).Width = ScrRate2 * 12 * 1.55 * Text1(9).MaxLength
            Text1(10).Width = ScrRate2 * 12 * 1.55 * Text1(10).MaxLength
            ' Rows are stacked 300 units apart, scaled by ScrRate (row 2 sits at ScrRate * 900),
            ' and labels share a fixed left of ScrRate2 * 3700. Each text box starts where its
            ' label ends. Editable rows 0 to 10 get their hint box to the right, stretched to the
            ' ScrRate2 * 9600 edge; rows 11 to 15 have no hint, so the value box itself stretches
            ' to that edge.
            For i = 0 To 15
                Label1(i).Visible = True
                Label1(i).Top = ScrRate * (300 + i * 300) : Label1(i).Left = ScrRate2 * 3700
                Label1(i).Height = ScrRate * 300 : Label1(i).Width = ScrRate2 * 1900
                If i <= 10 Then Text1(i).Enabled = True Else Text1(i).Enabled = False
                Text1(i).Visible = True
                Text1(i).Top = Label1(i).Top : Text1(i).Left = Label1(i).Left + Label1(i).Width
                Text1(i).Height = ScrRate * 300
                If i <= 10 Then
                    Text1(i + 20).Visible = True
                    Text1(i + 20).Top = Text1(i).Top : Text1(i + 20).Left = Text1(i).Left + Text1(i).Width
                    Text1(i + 20).Height = Text1(i).Height : Text1(i + 20).Width = ScrRate2 * 9600 - Text1(i + 20).Left
                    Text1(i + 20).Enabled = False
                Else
                    Text1(i).Width = ScrRate2 * 9600 - Text1(i).Left
                End If
            Next
            Text1(0).Focus()

            Exit Sub
        End If

        ' Payment panel. Requery refreshes Rs5 before the search, so the row found carries the
        ' latest stored values; the search then works as in the invoice branch.
        List1.SelectedIndex = List2.SelectedIndex
        PiRec = Val(List1.Text)
        Rs5.Requery()
        Rs5.Find("ITMREC='" & PiRec & "'", , SearchDirectionEnum.adSearchForward, 1)
        If Rs5.EOF Then Exit Sub
        ' MFA holds the CODE of the picked row, and every later Seek uses it to reach the whole
        ' group of rows sharing that CODE. SOMP is the stored PAIDMRK, trimmed; ToString turns
        ' DBNull into an empty string.
        MFA = Rs5.Fields("CODE").Value
        SOMP = Trim(Rs5.Fields("PAIDMRK").Value.ToString())
        ' NOSAME becomes "Y" only for two mismatches between the stored mark and OSORM: "J" with
        ' OSORM "2", or "S" with OSORM "1". Any other pair, including an empty PAIDMRK, gives "N".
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
            ' For "J" the message offers to switch from paying several bills together to paying
            ' one by one; for "S" it offers the reverse. Both warn that the recorded paid amounts
            ' will first be reset to 0.
            If SOMP = "J" And Trim(OSORM) = "2" Then MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            STYLE = vbMsgBoxRight + vbYesNo : MSGREPLY = MsgBox(MSG, STYLE)
            ' On Yes, every row of the group has its paid amount, both cheque amounts, SENDMRK and
            ' PAIDMRK cleared. Seeking on the CODE index brings the group's rows together, so the
            ' loop stops at the first row with another CODE or at EOF. On No, NOSAME stays "Y" and
            ' the handler only returns focus to List2.
            If MSGREPLY = vbYes Then
                Rs5.Requery()
                Rs5.Index = "CODE" : Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Do While Rs5.Fields("CODE").Value = MFA
                        Rs5.Fields("PPAIDAMT").Value = 0
                        Rs5.Fields("SENDMRK").Value = ""
                        Rs5.Fields("PAIDMRK").Value = ""
                        Rs5.Fields("CHKAMT").Value = 0
                        Rs5.Fields("CHKAM2").Value = 0
                        Rs5.Update()
                        Rs5.MoveNext()
                        If Rs5.EOF Then Exit Do
                    Loop
                End If
                NOSAME = "N"
            Else
                NOSAME = "Y"
            End If
        End If
        ' The answer to the print prompt is written to CHOS1 on every row of the group: "*" for
        ' Yes, empty for No.
        If NOSAME = "N" Then
            MSG = "你是否要將這張付款明細印出來 !!"
            STYLE = vbMsgBoxRight + vbYesNo : MSGREPLY = MsgBox(MSG, STYLE)
            If MSGREPLY = vbYes Then
                Rs5.Requery()
                Rs5.Index = "CODE" : Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Do While Rs5.Fields("CODE").Value = MFA
                        Rs5.Fields("CHOS1").Value = "*"
                        Rs5.Update()
                        Rs5.MoveNext()
                        If Rs5.EOF Then Exit Do
                    Loop
                End If
            Else
                Rs5.Requery()
                Rs5.Index = "CODE" : Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Do While Rs5.Fields("CODE").Value = MFA
                        Rs5.Fields("CHOS1").Value = ""
                        Rs5.Update()
                        Rs5.MoveNext()
                        If Rs5.EOF Then Exit Do
                    Loop
                End If
            End If
            ' A fresh Requery and Seek put Rs5 back on the group's first row after the loops above
            ' moved past it. TBEPAY starts at 0 for this run.
            Rs5.Requery()
            Rs5.Index = "CODE" : Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
            TBEPAY = 0
            ' SORM "2" shows the first row of the group only; any other SORM sums the whole group
            ' further down.
            If Trim(SORM) = "2" Then
                ACFA = Rs5.Fields("CODE").Value
                ' The cheque fields go into boxes 0 to 7 and are also copied into the O-prefixed
                ' variables, which keep the values as loaded next to the editable text. DBNull
                ' gives an empty string, or 0 for the two amounts.
                PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value
                If Not IsDBNull(Rs5.Fields("CHKNBR").Value) = True Then
                    Text1(0).Text = Rs5.Fields("CHKNBR").Value : OCHKN = Rs5.Fields("CHKNBR").Value
                Else
                    Text1(0).Text = "" : OCHKN = ""
                End If
                Text1(0).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAMT").Value) = True Then
                    Text1(1).Text = Rs5.Fields("CHKAMT").Value : OCHKA = Rs5.Fields("CHKAMT").Value
                Else
                    Text1(1).Text = "" : OCHKA = 0
                End If
                Text1(1).MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBNK").Value) = True Then
                    Text1(2).Text = Rs5.Fields("CHKBNK").Value : OCHKB = Rs5.Fields("CHKBNK").Value
                Else
                    Text1(2).Text = "" : OCHKB = ""
                End If
                Text1(2).MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACNT").Value) = True Then
                    Text1(3).Text = Rs5.Fields("CHKACNT").Value : OCHKC = Rs5.Fields("CHKACNT").Value
                Else
                    Text1(3).Text = "" : OCHKC = ""
                End If
                Text1(3).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKNB2").Value) = True Then
                    Text1(4).Text = Rs5.Fields("CHKNB2").Value : OCHKN2 = Rs5.Fields("CHKNB2").Value
                Else
                    Text1(4).Text = "" : OCHKN2 = ""
                End If
                Text1(4).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAM2").Value) = True Then
                    Text1(5).Text = Rs5.Fields("CHKAM2").Value : OCHKA2 = Rs5.Fields("CHKAM2").Value
                Else
                    Text1(5).Text = "" : OCHKA2 = 0
                End If
                Text1(5).MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBN2").Value) = True Then
                    Text1(6).Text = Rs5.Fields("CHKBN2").Value : OCHKB2 = Rs5.Fields("CHKBN2").Value
                Else
                    Text1(6).Text = "" : OCHKB2 = ""
                End If
                Text1(6).MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACN2").Value) = True Then
                    Text1(7).Text = Rs5.Fields("CHKACN2").Value : OCHKC2 = Rs5.Fields("CHKACN2").Value
                Else
                    Text1(7).Text = "" : OCHKC2 = ""
                End If
                Text1(7).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) = True Then
                    Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                Else
                    Text1(8).Text = ""
                End If
                Text1(8).MaxLength = 15
                ' Each amount is formatted with thousands separators and one decimal, e.g.
                ' 12345.67 gives "12,345.7". AndAlso keeps DBNull out of the comparison with 0. A
                ' DBNull or zero column is written back as 0, so the arithmetic below never meets
                ' DBNull.
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) = True AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                    MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                Else
                    MPSHA = Format(0, "###,###,##0.0") : Rs5.Fields("PSHAMT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) = True AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                    MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else
                    MPPAY = Format(0, "###,###,##0.0") : Rs5.Fields("PPAIDAMT").Value = 0
                End If
                ' The discount rate uses "#0.0#" plus a percent sign, so 5 gives "5.0%" and 12.25
                ' gives "12.25%". A missing or zero rate shows nothing.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) = True AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                    MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                Else
                    MDNT = "" : Rs5.Fields("DSCNT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) = True AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                    MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                Else
                    MDNTA = Format(0, "###,###,##0.0") : Rs5.Fields("PDCNTAMT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) = True AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                    MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    MADVR = Format(0, "###,###,##0.0") : Rs5.Fields("ADVREST").Value = 0
                End If
                ' The deduction and subsidy names are taken straight from the row for the summary
                ' captions; unlike the amounts, a DBNull name is not written back.
                If Not IsDBNull(Rs5.Fields("INARMK").Value) = True Then
                    MINRA = Rs5.Fields("INARMK").Value
                Else
                    MINRA = ""
                End If
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) = True Then
                    MINRB = Rs5.Fields("INBRMK").Value
                Else
                    MINRB = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTINA").Value) = True AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                    MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else
                    MINAA = Format(0, "###,###,##0.0") : Rs5.Fields("OTINA").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("OTINB").Value) = True AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                    MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else
                    MINAB = Format(0, "###,###,##0.0") : Rs5.Fields("OTINB").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) = True Then
                    MOURA = Rs5.Fields("OUTARMK").Value
                Else
                    MOURA = ""
                End If
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) = True Then
                    MOURB = Rs5.Fields("OUTBRMK").Value
                Else
                    MOURB = ""
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) = True AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                    MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else
                    MOUAA = Format(0, "###,###,##0.0") : Rs5.Fields("OTOUTA").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) = True AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                    MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else
                    MOUAB = Format(0, "###,###,##0.0") : Rs5.Fields("OTOUTB").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) = True AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                    MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                Else
                    MINVNEA = Format(0, "###,###,##0.0") : Rs5.Fields("UNNETAMT").Value = 0
                End If
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) = True AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                    MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    MINVTXA = Format(0, "###,###,##0.0") : Rs5.Fields("UNTAXAMT").Value = 0
                End If
                ' A missing or zero invoice percentage is treated and stored as 100, and shows as
                ' "100.0" in the tax caption.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) = True AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                    EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                Else
                    EUNIP = Format(100, "###,###,##0.0") : Rs5.Fields("UNPCNT").Value = 100
                End If
                If IsDBNull(Rs5.Fields("ADVUSED").Value) = True Then
                    Rs5.Fields("ADVUSED").Value = 0
                End If
                If IsDBNull(Rs5.Fields("PAIDAMT").Value) = True Then
                    Rs5.Fields("PAIDAMT").Value = 0
                End If
                ' One Update saves all of this row's zero-filled columns, including ADVUSED and
                ' PAIDAMT, before the formulas below read them.
                Rs5.Update()
                ' TXJN "Y" or "y" leaves UNTAXAMT out of the payable amount; otherwise the tax is
                ' added. Without Y, PSHAMT 10000, PDCNTAMT 500, UNTAXAMT 475, ADVREST 2000, OTINA
                ' 100 and OTOUTA 50 (the rest 0) give MBEPAY 10000 - 500 + 475 - 2000 - 100 + 50 =
                ' 7925. BRDPAY skips the two advance columns and gives 9925.
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                Else
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                End If
                ' A negative payable is clamped to 0 before the amount already paid is subtracted,
                ' so TBEPAY itself can still come out negative.
                If MBEPAY > 0 Then
                    MBEPAY = (MBEPAY)
                Else
                    MBEPAY = 0
                End If
                ' Continuing the example with PPAIDAMT 3000, TBEPAY is 4925 and CBEPAY reads
                ' "4,925.0".
                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                CBEPAY = Format(TBEPAY, "###,###,##0.0")
            Else
                ' Group mode fills the cheque and invoice boxes from the group's first row,
                ' exactly as the single-row branch does.
                If Not IsDBNull(Rs5.Fields("CHKNBR").Value) = True Then
                    Text1(0).Text = Rs5.Fields("CHKNBR").Value : OCHKN = Rs5.Fields("CHKNBR").Value
                Else
                    Text1(0).Text = "" : OCHKN = ""
                End If
                Text1(0).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAMT").Value) = True Then
                    Text1(1).Text = Rs5.Fields("CHKAMT").Value : OCHKA = Rs5.Fields("CHKAMT").Value
                Else
                    Text1(1).Text = "" : OCHKA = 0
                End If
                Text1(1).MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBNK").Value) = True Then
                    Text1(2).Text = Rs5.Fields("CHKBNK").Value : OCHKB = Rs5.Fields("CHKBNK").Value
                Else
                    Text1(2).Text = "" : OCHKB = ""
                End If
                Text1(2).MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACNT").Value) = True Then
                    Text1(3).Text = Rs5.Fields("CHKACNT").Value : OCHKC = Rs5.Fields("CHKACNT").Value
                Else
                    Text1(3).Text = "" : OCHKC = ""
                End If
                Text1(3).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKNB2").Value) = True Then
                    Text1(4).Text = Rs5.Fields("CHKNB2").Value : OCHKN2 = Rs5.Fields("CHKNB2").Value
                Else
                    Text1(4).Text = "" : OCHKN2 = ""
                End If
                Text1(4).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAM2").Value) = True Then
                    Text1(5).Text = Rs5.Fields("CHKAM2").Value : OCHKA2 = Rs5.Fields("CHKAM2").Value
                Else
                    Text1(5).Text = "" : OCHKA2 = 0
                End If
                Text1(5).MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBN2").Value) = True Then
                    Text1(6).Text = Rs5.Fields("CHKBN2").Value : OCHKB2 = Rs5.Fields("CHKBN2").Value
                Else
                    Text1(6).Text = "" : OCHKB2 = ""
                End If
                Text1(6).MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACN2").Value) = True Then
                    Text1(7).Text = Rs5.Fields("CHKACN2").Value : OCHKC2 = Rs5.Fields("CHKACN2").Value
                Else
                    Text1(7).Text = "" : OCHKC2 = ""
                End If
                Text1(7).MaxLength = 14
                If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) = True Then
                    Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                Else
                    Text1(8).Text = ""
                End If
                Text1(8).MaxLength = 15
                ' The N-prefixed sums, TBEPAY and GBEPAY start at 0. EUNIP is left empty, so the
                ' tax caption shows no percentage in this mode.
                NPSHA = 0 : NPPAY = 0 : NDNT = 0 : NDNTA = 0 : NPPAY = 0 : NADVR = 0 : NINAA = 0
                NINAB = 0 : NOUAA = 0 : NOUAB = 0 : NINVNEA = 0 : NINVTXA = 0
                TBEPAY = 0
                GBEPAY = 0
                EUNIP = ""
                ' Requery and Seek return to the group's first row again, and OFA keeps its CODE
                ' as the loop's stop condition.
                Rs5.Requery()
                Rs5.Index = "CODE" : Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    OFA = Rs5.Fields("CODE").Value
                    Do
                        ' These four are overwritten from every visited row, including the row
                        ' with another CODE that ends the loop. Afterwards MFA may hold the next
                        ' group's CODE rather than OFA.
                        MFA = Rs5.Fields("CODE").Value : ACFA = MFA : PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value
                        If MFA = OFA Then
                            ' Any DBNull amount on this row is set to 0 and saved at once, so the
                            ' sums and comparisons below only see numbers.
                            For Each nullFld As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
                                If IsDBNull(Rs5.Fields(nullFld).Value) Then Rs5.Fields(nullFld).Value = 0 : Rs5.Update()
                            Next
                            NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                            NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                            NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                ' The advance credited per row is capped at what the row owes
                                ' before advances. With a base of 1000 and ADVREST + ADVUSED of
                                ' 1500, NADVR grows by 1000; advances of 400 add 400.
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
                            ' The per-row payable uses the same formulas as the single-row branch
                            ' and is clamped at 0. TBEPAY subtracts each row's paid amount, while
                            ' GBEPAY adds only the clamped payable. For two rows with payables
                            ' 7925 and -200 and paid 3000 and 0, TBEPAY is 4925 and GBEPAY is
                            ' 7925.
                            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            Else
                                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            End If
                            If MBEPAY > 0 Then
                                MBEPAY = (MBEPAY)
                            Else
                                MBEPAY = 0
                            End If
                            TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value : GBEPAY = GBEPAY + MBEPAY
                            Rs5.MoveNext()
                            ' The loop ends at EOF or at the first row whose CODE differs from
                            ' OFA.
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                    ' Totals are formatted like the single-row amounts. The discount rate stays
                    ' blank because rates are not summed. The deduction and subsidy captions use
                    ' fixed names (deduction 1 and 2, subsidy 1 and 2) instead of any row's
                    ' remarks.
                    MPSHA = Format(NPSHA, "###,###,##0.0") : MPPAY = Format(NPPAY, "###,###,##0.0")
                    MDNT = "" : MDNTA = Format(NDNTA, "###,###,##0.0") : MADVR = Format(NADVR, "###,###,##0.0")
                    MINRA = "扣除額 1" : MINRB = "扣除額 2"
                    MINAA = Format(NINAA, "###,###,##0.0") : MINAB = Format(NINAB, "###,###,##0.0")
                    MOURA = "補貼額 1" : MOURB = "補貼額 2"
                    MOUAA = Format(NOUAA, "###,###,##0.0") : MOUAB = Format(NOUAB, "###,###,##0.0")
                    MINVNEA = Format(NINVNEA, "###,###,##0.0") : MINVTXA = Format(NINVTXA, "###,###,##0.0")
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                End If
            End If
            ' The editable rows hold the cheque number, amount, bank and account for two cheques,
            ' then the uniform invoice number. Rows 9 to 18 read as a signed sum: shipment, minus
            ' discount, plus tax at EUNIP percent, minus advances, minus two deductions, plus two
            ' subsidies, minus the paid amount, equals the total payable.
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
            Label1(11).Text = "+ 應稅 " & EUNIP & "% :"
            Label1(12).Text = "- 預付款: "
            Label1(13).Text = "- " & MINRA & ": "
            Label1(14).Text = "- " & MINRB & ": "
            Label1(15).Text = "+ " & MOURA & ": "
            Label1(16).Text = "+ " & MOURB & ": "
            Label1(17).Text = "- 已付貨款: "
            Label1(18).Text = "= 應付總額: "
            ' Box widths follow MaxLength as in the invoice panel; a 14-character cheque-number
            ' box is ScrRate2 * 260.4 wide.
            Text1(0).Width = ScrRate2 * 12 * 1.55 * Text1(0).MaxLength
            Text1(1).Width = ScrRate2 * 12 * 1.55 * Text1(1).MaxLength
            Text1(2).Width = ScrRate2 * 12 * 1.55 * Text1(2).MaxLength
            Text1(3).Width = ScrRate2 * 12 * 1.55 * Text1(3).MaxLength
            Text1(4).Width = ScrRate2 * 12 * 1.55 * Text1(4).MaxLength
            Text1(5).Width = ScrRate2 * 12 * 1.55 * Text1(5).MaxLength
            Text1(6).Width = ScrRate2 * 12 * 1.55 * Text1(6).MaxLength
            Text1(7).Width = ScrRate2 * 12 * 1.55 * Text1(7).MaxLength
            Text1(8).Width = ScrRate2 * 12 * 1.55 * Text1(8).MaxLength
            ' Rows 0 to 8 use the same stacking as the invoice panel. Since i never exceeds 8
            ' here, every box is enabled and gets its hint box 20 places higher.
            For i = 0 To 8
                Label1(i).Visible = True
                Label1(i).Top = ScrRate * (300 + i * 300) : Label1(i).Left = ScrRate2 * 3700
                Label1(i).Height = ScrRate * 300 : Label1(i).Width = ScrRate2 * 1900
                If i <= 8 Then
                    Text1(i).Enabled = True : Text1(i).Enabled = True
                Else
                    Text1(i).Enabled = False
                End If
                Text1(i).Visible = True
                Text1(i).Top = Label1(i).Top : Text1(i).Left = Label1(i).Left + Label1(i).Width
                Text1(i).Height = ScrRate * 300
                If i <= 8 Then
                    Text1(i + 20).Visible = True
                    Text1(i + 20).Top = Text1(i).Top : Text1(i + 20).Left = Text1(i).Left + Text1(i).Width
                    Text1(i + 20).Height = Text1(i).Height : Text1(i + 20).Width = ScrRate2 * 9600 - Text1(i + 20).Left
                    Text1(i + 20).Enabled = False
                Else
                    Text1(i).Width = ScrRate2 * 9600 - Text1(i).Left
                End If
            Next
            ' Hint texts give the length limits, with the Chinese-character limit at half the
            ' MaxLength, e.g. 12 characters or 6 Chinese for the bank boxes.
            Text1(20).Text = "最多 14 碼"
            Text1(21).Text = "請輸數字"
            Text1(22).Text = "12 碼, 中文只能 6 碼"
            Text1(23).Text = "14 碼, 中文只能 7 碼"
            Text1(24).Text = "最多 14 碼"
            Text1(25).Text = "請輸數字"
            Text1(26).Text = "12 碼, 中文只能 6 碼"
            Text1(27).Text = "14 碼, 中文只能 7 碼"

            ' Box 28, the invoice number's hint slot, is cleared. Boxes 29 and 30 are reused as
            ' read-only status lines placed ScrRate * 350 below the invoice row. Box 29 shows
            ' whether tax is paid separately (TXJN "Y" or "y") or together with the goods.
            Text1(28).Text = ""
            Text1(29).Visible = True : Text1(29).Enabled = False : Text1(29).Top = Label1(8).Top + ScrRate * 350 : Text1(29).Left = ScrRate2 * 4400
            Text1(29).Height = ScrRate * 300 : Text1(29).Width = ScrRate2 * 1500
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                Text1(29).Text = "應稅分開付"
            Else
                Text1(29).Text = "應稅一起付"
            End If

            Text1(30).Visible = True : Text1(30).Enabled = False : Text1(30).Top = Label1(8).Top + ScrRate * 350 : Text1(30).Left = ScrRate2 * 7300
            Text1(30).Height = ScrRate * 300 : Text1(30).Width = ScrRate2 * 1500
            ' Payment style shows several bills together when SOMP is "J", or otherwise when SORM
            ' is "1"; anything else shows one by one. SOMP still holds the mark read before any
            ' reset above.
            If SOMP = "J" Then
                Text1(30).Text = "數單一起付"
            Else
                If Trim(SORM) = "1" Then
                    Text1(30).Text = "數單一起付"
                Else
                    Text1(30).Text = "一單一單付"
                End If
            End If

            ' Summary rows sit in two columns: odd indexes at ScrRate2 * 3700 and even ones at
            ' ScrRate2 * 6600, each even row on the line of the odd one before it. The offset from
            ' label 8 is 600 plus (i - 8) * 300 or (i - 9) * 300, so 9 and 10 sit at 900, 11 and
            ' 12 at 1500, then every 600, all scaled by ScrRate.
            For i = 9 To 18
                Label1(i).Visible = True
                If i = 9 Or i = 11 Or i = 13 Or i = 15 Or i = 17 Then
                    Label1(i).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (i - 8) * 300 : Label1(i).Left = ScrRate2 * 3700
                    Label1(i).Width = ScrRate2 * 1500
                    Label1(i).Height = ScrRate * 300
                End If
                If i = 10 Or i = 12 Or i = 14 Or i = 16 Or i = 18 Then
                    Label1(i).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (i - 9) * 300 : Label1(i).Left = ScrRate2 * 6600
                    Label1(i).Width = ScrRate2 * 1500
                    Label1(i).Height = ScrRate * 300

                End If
                ' Each summary value is a disabled box starting 1500 units right of its label's
                ' left edge, 1350 units wide.
                Text1(i).Visible = True
                Text1(i).Enabled = False : Text1(i).Top = Label1(i).Top : Text1(i).Left = Label1(i).Left + ScrRate2 * 1500
                Text1(i).Height = ScrRate * 300 : Text1(i).Width = ScrRate2 * 1350
            Next
            ' Box 11, beside the tax caption, shows the tax amount MINVTXA, not the percentage.
            ' Box 18 shows CBEPAY, the payable less what has been paid.
            Text1(9).Text = MPSHA : Text1(10).Text = MDNTA
            Text1(11).Text = MINVTXA
            Text1(12).Text = MADVR : Text1(13).Text = MINAA
            Text1(14).Text = MINAB : Text1(15).Text = MOUAA
            Text1(16).Text = MOUAB : Text1(17).Text = MPPAY
            Text1(18).Text = CBEPAY
            Text1(0).Focus()
        Else
            ' This is reached only when the user declined the payment-mode change, so nothing was
            ' reset and no panel is shown.
            List2.Focus()
        End If
    End Sub

End Class
