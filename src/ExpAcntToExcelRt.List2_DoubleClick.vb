' Handles a double-click on List2 by finding the matching row in the ADO recordset Rs5 and laying
' out an entry screen on ExpModule1's Label1 and Text1 control arrays. The row key comes from the
' hidden List1 at the same index. When ExpTableStru.PRTFORM is "CAC", the screen edits one order's
' invoice figures. Otherwise the stored payment mode is checked against OSORM, and every row of
' the customer may be reset and marked for printing. The payment screen then shows check entry
' boxes beside a read-only breakdown of the amount due, for one order or summed over all of the
' customer's orders. Intermediate values go into variables held outside the method, such as PiRec,
' NOSAME and the M-, N- and O-prefixed names.
Imports ADODB
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches need List1 and List2 to hold the same items in the same order, and List2's
    ''' selected index must be valid for List1 as well. Rs5 must be open and allow Requery, Find and
    ''' updates. The payment branch also sets Index and calls Seek, which ADO supports only when the
    ''' provider offers indexes on the recordset.
    ''' </summary>
    Private Sub List2_DoubleClick(sender As Object, e As EventArgs) Handles List2.DoubleClick
        ' The form is placed at the origin and sized 9600 by 7200 units, scaled by ScrRate
        ' vertically and ScrRate2 horizontally.
        Top = ProSinMdl01.ScrRate * 0
        Left = ProSinMdl01.ScrRate2 * 0
        Height = ProSinMdl01.ScrRate * 7200
        Width = ProSinMdl01.ScrRate2 * 9600
        ' List2 stays the visible list the user clicks in, and List1 only carries the keys read
        ' below, so List1 is hidden whichever branch runs.
        List1.Visible = False
        List2.Visible = True
        ' f is the control-array index used by every layout loop in both branches.
        Dim f As Integer
        ' Only the text "CAC" selects the invoice editor; any other PRTFORM value, including an
        ' empty one, goes to the payment screen.
        If ExpTableStru.PRTFORM = "CAC" Then
            ' List1 runs parallel to List2, so the same index picks the hidden record key. Val
            ' gives 0 for text that is not a number.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            ' Find starts from the first record (start bookmark 1) and skips none, so the match
            ' does not depend on where the cursor was. Requery first picks up edits saved by
            ' earlier clicks.
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            ' When no record matches, the method exits with the form already resized and List1
            ' hidden.
            If Rs5.EOF = True Then Exit Sub
            ' These are captions for the seventeen invoice rows, in the order boxes Text1(0) to
            ' Text1(16) are filled below. They cover the invoice percentage or a fixed amount, the
            ' uniform invoice row, two deduction names and amounts, and two subsidy names and
            ' amounts. After those come the shipment amount, discount, net amount, tax, total and
            ' the invoice serial.
            ExpModule1.Label1(0).Text = "發票開百分之幾"
            ExpModule1.Label1(1).Text = "或者開多少金額"
            ExpModule1.Label1(2).Text = "統一發票號碼"
            ExpModule1.Label1(3).Text = "扣除費用名目一"
            ExpModule1.Label1(4).Text = "扣除費用金額一"
            ExpModule1.Label1(5).Text = "扣除費用名目二"
            ExpModule1.Label1(6).Text = "扣除費用金額二"
            ExpModule1.Label1(7).Text = "貼補費用名目一"
            ExpModule1.Label1(8).Text = "貼補費用金額一"
            ExpModule1.Label1(9).Text = "貼補費用名目二"
            ExpModule1.Label1(10).Text = "貼補費用金額二"
            ExpModule1.Label1(11).Text = "本批出貨金額"
            ExpModule1.Label1(12).Text = "折扣及折扣額"
            ExpModule1.Label1(13).Text = "應開發票淨額"
            ExpModule1.Label1(14).Text = "發票營業稅額"
            ExpModule1.Label1(15).Text = "應開發票總額"
            ExpModule1.Label1(16).Text = "統一發票編號"
            ' Each editable row follows one pattern: a DBNull field shows as an empty box,
            ' MaxLength caps the input, and Text1(f + 20) gets a hint for that row. Assigning a
            ' field value to Text relies on late-bound conversion to String.
            If IsDBNull(Rs5!UNPCNT.Value) = False Then
                ExpModule1.Text1(0).Text = Rs5!UNPCNT.Value
            Else
                ExpModule1.Text1(0).Text = ""
            End If
            ' Six characters hold a percentage such as 100.00.
            ExpModule1.Text1(0).MaxLength = 6
            ' The hint asks for digits only, without a percent sign.
            ExpModule1.Text1(20).Text = "請輸數字, 不要輸 % "

            If IsDBNull(Rs5!UNNETAMT.Value) = False Then
                ' Box 1 and the read-only box 13 both load UNNETAMT, so the net amount appears
                ' twice on this screen.
                ExpModule1.Text1(1).Text = Rs5!UNNETAMT.Value
            Else
                ExpModule1.Text1(1).Text = ""
            End If
            ExpModule1.Text1(1).MaxLength = 10
            ExpModule1.Text1(21).Text = "請輸數字"


            ' TFRMRK is a short flag. Its hint says to type N when no invoice is to be issued and
            ' to leave the box blank otherwise, which fits a MaxLength of 2.
            If IsDBNull(Rs5!TFRMRK.Value) = False Then
                ExpModule1.Text1(2).Text = Rs5!TFRMRK.Value
            Else
                ExpModule1.Text1(2).Text = ""
            End If
            ExpModule1.Text1(2).MaxLength = 2
            ExpModule1.Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"

            ' Names and amounts alternate: deduction and subsidy names go in boxes 3, 5, 7 and 9,
            ' and their amounts in boxes 4, 6, 8 and 10, each limited to 10 characters.
            If IsDBNull(Rs5!INARMK.Value) = False Then
                ExpModule1.Text1(3).Text = Rs5!INARMK.Value
            Else
                ExpModule1.Text1(3).Text = ""
            End If
            ExpModule1.Text1(3).MaxLength = 10
            ' The name hint says ten Latin characters or five Chinese characters fit.
            ExpModule1.Text1(23).Text = "英文可輸10字, 中文只能 5 字"

            If IsDBNull(Rs5!OTINA.Value) = False Then
                ExpModule1.Text1(4).Text = Rs5!OTINA.Value
            Else
                ExpModule1.Text1(4).Text = ""
            End If
            ExpModule1.Text1(4).MaxLength = 10
            ExpModule1.Text1(24).Text = "請輸數字"

            If IsDBNull(Rs5!INBRMK.Value) = False Then
                ExpModule1.Text1(5).Text = Rs5!INBRMK.Value
            Else
                ExpModule1.Text1(5).Text = ""
            End If
            ExpModule1.Text1(5).MaxLength = 10
            ExpModule1.Text1(25).Text = "英文可輸10字, 中文只能 5 字"

            If IsDBNull(Rs5!OTINB.Value) = False Then
                ExpModule1.Text1(6).Text = Rs5!OTINB.Value
            Else
                ExpModule1.Text1(6).Text = ""
            End If
            ExpModule1.Text1(6).MaxLength = 10
            ExpModule1.Text1(26).Text = "請輸數字"

            If IsDBNull(Rs5!OUTARMK.Value) = False Then
                ExpModule1.Text1(7).Text = Rs5!OUTARMK.Value
            Else
                ExpModule1.Text1(7).Text = ""
            End If
            ExpModule1.Text1(7).MaxLength = 10
            ExpModule1.Text1(27).Text = "英文可輸10字, 中文只能 5 字"

            If IsDBNull(Rs5!OTOUTA.Value) = False Then
                ExpModule1.Text1(8).Text = Rs5!OTOUTA.Value
            Else
                ExpModule1.Text1(8).Text = ""
            End If
            ExpModule1.Text1(8).MaxLength = 10
            ExpModule1.Text1(28).Text = "請輸數字"

            If IsDBNull(Rs5!OUTBRMK.Value) = False Then
                ExpModule1.Text1(9).Text = Rs5!OUTBRMK.Value
            Else
                ExpModule1.Text1(9).Text = ""
            End If
            ExpModule1.Text1(9).MaxLength = 10
            ExpModule1.Text1(29).Text = "英文可輸10字, 中文只能 5 字"

            If IsDBNull(Rs5!OTOUTB.Value) = False Then
                ExpModule1.Text1(10).Text = Rs5!OTOUTB.Value
            Else
                ExpModule1.Text1(10).Text = ""
            End If
            ExpModule1.Text1(10).MaxLength = 10
            ExpModule1.Text1(30).Text = "請輸數字"

            ' Rows 11 to 15 are display-only, so they get no MaxLength and no hint text.
            If IsDBNull(Rs5!PSHAMT.Value) = False Then
                ExpModule1.Text1(11).Text = Rs5!PSHAMT.Value
            Else
                ExpModule1.Text1(11).Text = ""
            End If

            ' The discount is shown as "percent  =  amount" only when both values are present;
            ' otherwise the box is blank.
            If IsDBNull(Rs5!DSCNT.Value) = False And IsDBNull(Rs5!PDCNTAMT.Value) = False Then
                ' Example: DSCNT 5 and PDCNTAMT 500 show as "5  =  500".
                ExpModule1.Text1(12).Text = Rs5!DSCNT.Value & "  =  " & Rs5!PDCNTAMT.Value
            Else
                ExpModule1.Text1(12).Text = ""
            End If

            If IsDBNull(Rs5!UNNETAMT.Value) = False Then
                ExpModule1.Text1(13).Text = Rs5!UNNETAMT.Value
            Else
                ExpModule1.Text1(13).Text = ""
            End If


            If IsDBNull(Rs5!UNTAXAMT.Value) = False Then
                ExpModule1.Text1(14).Text = Rs5!UNTAXAMT.Value
            Else
                ExpModule1.Text1(14).Text = ""
            End If

            If IsDBNull(Rs5!UNINVAMT.Value) = False Then
                ExpModule1.Text1(15).Text = Rs5!UNINVAMT.Value
            Else
                ExpModule1.Text1(15).Text = ""
            End If


            ' The invoice serial allows 15 characters and gets no hint.
            If IsDBNull(Rs5!UNINVNBR.Value) = False Then
                ExpModule1.Text1(16).Text = Rs5!UNINVNBR.Value
            Else
                ExpModule1.Text1(16).Text = ""
            End If
            ExpModule1.Text1(16).MaxLength = 15

            ' This loop lays out all seventeen rows in one column, and only the position depends
            ' on f. Labels and boxes are made visible here, so rows hidden by an earlier screen
            ' reappear.
            For f = 0 To 16
                If f = 1 Or f = 3 Or f = 4 Or f = 5 Or _
                    f = 6 Or f = 7 Or f = 8 Or _
                    f = 9 Or f = 10 Then MaxLen = 10
                If f = 0 Then MaxLen = 6
                If f = 2 Then MaxLen = 2
                If f = 11 Or f = 12 Or f = 13 Or f = 14 Or f = 15 Then MaxLen = 0

                ExpModule1.Label1(f).Visible = True
                ' Rows are 300 units apart from 300 down. Example: f = 4 gives a top of 1,500
                ' times ScrRate.
                ExpModule1.Label1(f).Top = ProSinMdl01.ScrRate * (300 + (f * 300))
                ExpModule1.Label1(f).Left = ProSinMdl01.ScrRate2 * 3700
                ExpModule1.Label1(f).Height = ProSinMdl01.ScrRate * 300
                ExpModule1.Label1(f).Width = ProSinMdl01.ScrRate2 * 1900

                ' Boxes 11 to 15 hold derived amounts and are read-only; the invoice number in box
                ' 16 stays editable.
                If f <= 10 Or f = 16 Then
                    ExpModule1.Text1(f).Enabled = True
                Else
                    ExpModule1.Text1(f).Enabled = False
                End If

                ExpModule1.Text1(f).Visible = True

                ' Each box takes its label's top and begins where the label ends, so moving or
                ' resizing a label moves its box too.
                ExpModule1.Text1(f).Top = ExpModule1.Label1(f).Top
                ExpModule1.Text1(f).Left = ExpModule1.Label1(f).Left + ExpModule1.Label1(f).Width
                ExpModule1.Text1(f).Height = ProSinMdl01.ScrRate * 300
                ' The box fills from the label's right edge to 9600. Example: left 3700 + 1900 =
                ' 5600, so the width is 4000 times ScrRate2.
                ExpModule1.Text1(f).Width = ProSinMdl01.ScrRate2 * 9600 - ExpModule1.Text1(f).Left
            Next


            ' Input starts in the percentage box.
            ExpModule1.Text1(0).Focus()
        Else
            ' The payment branch begins with the same lookup as the invoice branch: the hidden key
            ' from List1, a fresh Requery, a Find from the first record, and an early exit when
            ' nothing matches.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF = True Then Exit Sub
            ' MFA is the clicked row's customer code and is the Seek key for all of that
            ' customer's rows below.
            ExpTableStru.MFA = Rs5!CODE.Value
            '====> 這一張是 單一單付款 ?  數單一起付 ?
            SOMP = Trim(Rs5!PAIDMRK.Value)
            '===> 再檢查現在的 ORDER MASTER RECORD 是 單一單付款 ?  數單一起付 ? 有無不同
            If SOMP = "J" And Trim(OSORM) = "2" Then
                ' NOSAME becomes "Y" only for the two mismatches: "J" with OSORM "2", and "S" with
                ' OSORM "1". Any other pair, such as a blank PAIDMRK with either mode, gives "N".
                ' Example: PAIDMRK "J" and OSORM "2" give "Y".
                NOSAME = "Y"
            Else
                If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                    NOSAME = "Y"
                Else
                    NOSAME = "N"
                End If
            End If
            ' On a mismatch, the message names the switch being made, either from paying several
            ' orders together to paying one at a time or the reverse. It also warns that payment
            ' amounts already entered will be set to 0.
            If NOSAME = "Y" Then
                If SOMP = "J" And Trim(OSORM) = "2" Then
                    MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                End If
                If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                    MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                End If
                ' vbYesNo shows Yes and No buttons, and vbMsgBoxRight right-aligns the text.
                STYLE = vbYesNo + vbMsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                If MSGREPLY = vbYes Then
                    ' Requery drops the current position and cached values, so the reset walk
                    ' starts from current data.
                    Rs5.Requery()
                    ' Seek needs an index named CODE and lands on the first row with that customer
                    ' code. The loop below relies on that customer's rows being consecutive in
                    ' index order and stops at the first row with another code or at EOF.
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Rs5.EOF = False Then
                        Do
                            ' Every one of the customer's rows is reset, not only the one clicked,
                            ' because the old payments were entered under the other mode.
                            If Rs5!CODE.Value = ExpTableStru.MFA Then
                                ' PAIDMRK is cleared along with the amounts. On the next
                                ' double-click neither mismatch pair holds, so NOSAME comes out
                                ' "N" without asking again.
                                Rs5!PPAIDAMT.Value = 0
                                Rs5!SENDMRK.Value = ""
                                Rs5!PAIDMRK.Value = ""
                                Rs5!CHKAMT.Value = 0
                                Rs5!CHKAM2.Value = 0
                                ' Each row is saved before the cursor moves on.
                                Rs5.Update()
                                Rs5.MoveNext()

                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                    ' After the reset the view goes on with the zeroed amounts. Declining keeps
                    ' NOSAME "Y", which skips the payment view and returns focus to the list.
                    NOSAME = "N"
                Else
                    NOSAME = "Y"
                End If
            End If


            ' This is reached when the modes matched or the user accepted the reset.
            If NOSAME = "N" Then
                ' This asks whether to print this payment detail. The answer only sets or clears
                ' CHOS1 on the customer's rows.
                MSG = "你是否要將這張付款明細印出來 !!"
                STYLE = vbYesNo + vbMsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                If MSGREPLY = vbYes Then
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Rs5.EOF = False Then
                        Do
                            If Rs5!CODE.Value = ExpTableStru.MFA Then
                                ' CHOS1 "*" marks all of the customer's rows when the user asks to
                                ' print. Answering No clears the mark, so a mark from an earlier
                                ' choice does not carry over.
                                Rs5!CHOS1.Value = "*"
                                Rs5.Update()
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                Else
                    ' The same Seek and walk as above, but clearing the mark instead.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Rs5.EOF = False Then
                        Do
                            If Rs5!CODE.Value = ExpTableStru.MFA Then
                                Rs5!CHOS1.Value = ""
                                Rs5.Update()
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                End If

                ' The mark loop leaves the cursor past the customer's last row, so the recordset
                ' is requeried and sought again before the amounts are read.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA)

                ' TBEPAY starts at 0, so each branch builds the balance from nothing.
                TBEPAY = 0
                ' Mode "2" uses only the current row, which Find moves back to the clicked order.
                If Trim(SORM) = "2" Then
                    Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
                    ' The clicked order's CODE, PINUMBER and PKNO are kept in ACFA, PKPI and PKBT.
                    ACFA = Rs5.Fields("CODE").Value   '===> 付款的客戶碼
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5!PKNO.Value
                    ' Boxes 0 to 7 take the first and second check, each as number, amount, bank
                    ' and account. The O-prefixed variables keep the loaded values, with "" or 0
                    ' for DBNull.
                    If IsDBNull(Rs5!CHKNBR.Value) = False Then
                        ExpModule1.Text1(0).Text = Rs5!CHKNBR.Value
                        OCHKN = Rs5!CHKNBR.Value
                    Else
                        ExpModule1.Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    ' Check numbers and accounts allow 14 characters, banks 12 and amounts 10. The
                    ' box widths set later follow these limits.
                    ExpModule1.Text1(0).MaxLength = 14

                    If IsDBNull(Rs5!CHKAMT.Value) = False Then
                        ExpModule1.Text1(1).Text = Rs5!CHKAMT.Value
                        OCHKA = Rs5!CHKAMT.Value
                    Else
                        ExpModule1.Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    ExpModule1.Text1(1).MaxLength = 10

                    If IsDBNull(Rs5!CHKBNK.Value) = False Then
                        ExpModule1.Text1(2).Text = Rs5!CHKBNK.Value
                        OCHKB = Rs5!CHKBNK.Value
                    Else
                        ExpModule1.Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    ExpModule1.Text1(2).MaxLength = 12

                    If IsDBNull(Rs5!CHKACNT.Value) = False Then
                        ExpModule1.Text1(3).Text = Rs5!CHKACNT.Value
                        OCHKC = Rs5!CHKACNT.Value
                    Else
                        ExpModule1.Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    ExpModule1.Text1(3).MaxLength = 14

                    If IsDBNull(Rs5!CHKNB2.Value) = False Then
                        ExpModule1.Text1(4).Text = Rs5!CHKNB2.Value
                        OCHKN2 = Rs5!CHKNB2.Value
                    Else
                        ExpModule1.Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    ExpModule1.Text1(4).MaxLength = 14

                    If IsDBNull(Rs5!CHKAM2.Value) = False Then
                        ExpModule1.Text1(5).Text = Rs5!CHKAM2.Value
                        OCHKA2 = Rs5!CHKAM2.Value
                    Else
                        ExpModule1.Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    ExpModule1.Text1(5).MaxLength = 10

                    If IsDBNull(Rs5!CHKBN2.Value) = False Then
                        ExpModule1.Text1(6).Text = Rs5!CHKBN2.Value
                        OCHKB2 = Rs5!CHKBN2.Value
                    Else
                        ExpModule1.Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    ExpModule1.Text1(6).MaxLength = 12

                    If IsDBNull(Rs5!CHKACN2.Value) = False Then
                        ExpModule1.Text1(7).Text = Rs5!CHKACN2.Value
                        OCHKC2 = Rs5!CHKACN2.Value
                    Else
                        ExpModule1.Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    ExpModule1.Text1(7).MaxLength = 14


                    ' Box 8 shows the invoice serial, as box 16 does on the invoice screen.
                    If IsDBNull(Rs5!UNINVNBR.Value) = False Then
                        ExpModule1.Text1(8).Text = Rs5!UNINVNBR.Value
                    Else
                        ExpModule1.Text1(8).Text = ""
                    End If
                    ExpModule1.Text1(8).MaxLength = 15

                    ' A null or zero amount is written back as 0 so the formulas below never meet
                    ' DBNull. A zero is rewritten unchanged.
                    If IsDBNull(Rs5!PSHAMT.Value) = False AndAlso _
                         Rs5!PSHAMT.Value <> 0 Then
                        ' "###,###,##0.0" always shows one decimal and thousands commas, e.g.
                        ' 1234.5 gives "1,234.5" and 0 gives "0.0".
                        MPSHA = Format(Rs5!PSHAMT.Value, "###,###,##0.0")
                    Else
                        MPSHA = Format(0, "###,###,##0.0")
                        Rs5!PSHAMT.Value = 0
                    End If

                    ' The paid amount, discount, advances, deductions, subsidies, net amount and
                    ' tax follow the same rule: each is formatted when present and non-zero, and
                    ' written back as 0 otherwise.
                    If IsDBNull(Rs5!PPAIDAMT.Value) = False AndAlso _
                       Rs5!PPAIDAMT.Value <> 0 Then
                        MPPAY = Format(Rs5!PPAIDAMT.Value, "###,###,##0.0")
                    Else
                        MPPAY = Format(0, "###,###,##0.0")
                        Rs5!PPAIDAMT.Value = 0
                    End If

                    If IsDBNull(Rs5!DSCNT.Value) = False AndAlso _
                                Rs5!DSCNT.Value <> 0 Then
                        ' Example: DSCNT 5 gives "5.0%" and 12.25 gives "12.25%".
                        MDNT = Format(Rs5!DSCNT.Value, "#0.0#") & "%"
                    Else
                        MDNT = ""
                        Rs5!DSCNT.Value = 0
                    End If

                    If IsDBNull(Rs5!PDCNTAMT.Value) = False AndAlso _
                           Rs5!PDCNTAMT.Value <> 0 Then
                        MDNTA = Format(Rs5!PDCNTAMT.Value, "###,###,##0.0")
                    Else
                        MDNTA = Format(0, "###,###,##0.0")
                        Rs5!PDCNTAMT.Value = 0
                    End If

                    If IsDBNull(Rs5!ADVREST.Value) = False AndAlso _
                        Rs5!ADVREST.Value <> 0 Then
                        MADVR = Format(Rs5!ADVREST.Value, "###,###,##0.0")
                    Else
                        MADVR = Format(0, "###,###,##0.0")
                        Rs5!ADVREST.Value = 0
                    End If


                    ' Deduction and subsidy names are copied as text, with "" for null. They
                    ' become part of the captions of rows 13 to 16.
                    If IsDBNull(Rs5!INARMK.Value) = False Then
                        MINRA = Rs5!INARMK.Value
                    Else
                        MINRA = ""
                    End If
                    If IsDBNull(Rs5!INBRMK.Value) = False Then
                        MINRB = Rs5!INBRMK.Value
                    Else
                        MINRB = ""
                    End If

                    If IsDBNull(Rs5!OTINA.Value) = False AndAlso _
                     Rs5!OTINA.Value <> 0 Then
                        MINAA = Format(Rs5!OTINA.Value, "###,###,##0.0")
                    Else
                        MINAA = Format(0, "###,###,##0.0")
                        Rs5!OTINA.Value = 0
                    End If

                    If IsDBNull(Rs5!OTINB.Value) = False AndAlso _
                        Rs5!OTINB.Value <> 0 Then
                        MINAB = Format(Rs5!OTINB.Value, "###,###,##0.0")
                    Else
                        MINAB = Format(0, "###,###,##0.0")
                        Rs5!OTINB.Value = 0
                    End If

                    If IsDBNull(Rs5!OUTARMK.Value) = False Then
                        MOURA = Rs5!OUTARMK.Value
                    Else
                        MOURA = ""
                    End If

                    If IsDBNull(Rs5!OUTBRMK.Value) = False Then
                        MOURB = Rs5!OUTBRMK.Value
                    Else
                        MOURB = ""
                    End If

                    If IsDBNull(Rs5!OTOUTA.Value) = False AndAlso _
                      Rs5!OTOUTA.Value <> 0 Then
                        MOUAA = Format(Rs5!OTOUTA.Value, "###,###,##0.0")
                    Else
                        MOUAA = Format(0, "###,###,##0.0")
                        Rs5!OTOUTA.Value = 0
                    End If

                    If IsDBNull(Rs5!OTOUTB.Value) = False AndAlso _
                     Rs5!OTOUTB.Value <> 0 Then
                        MOUAB = Format(Rs5!OTOUTB.Value, "###,###,##0.0")
                    Else
                        MOUAB = Format(0, "###,###,##0.0")
                        Rs5!OTOUTB.Value = 0
                    End If

                    If IsDBNull(Rs5!UNNETAMT.Value) = False AndAlso _
                            Rs5!UNNETAMT.Value <> 0 Then
                        MINVNEA = Format(Rs5!UNNETAMT.Value, "###,###,##0.0")
                    Else
                        MINVNEA = Format(0, "###,###,##0.0")
                        Rs5!UNNETAMT.Value = 0
                    End If

                    If IsDBNull(Rs5!UNTAXAMT.Value) = False AndAlso _
                            Rs5!UNTAXAMT.Value <> 0 Then
                        MINVTXA = Format(Rs5!UNTAXAMT.Value, "###,###,##0.0")
                    Else
                        MINVTXA = Format(0, "###,###,##0.0")
                        Rs5!UNTAXAMT.Value = 0
                    End If

                    ' A missing or zero percentage is taken as 100 and stored. It appears in the
                    ' tax caption, e.g. "+ 應稅 100.0% :".
                    If IsDBNull(Rs5!UNPCNT.Value) = False AndAlso _
                              Rs5!UNPCNT.Value <> 0 Then
                        EUNIP = Format(Rs5!UNPCNT.Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5!UNPCNT.Value = 100
                    End If


                    ' ADVUSED is part of the formulas below, so a null there is replaced before
                    ' they run. PAIDAMT is only defaulted.
                    If IsDBNull(Rs5!ADVUSED.Value) = True Then Rs5!ADVUSED.Value = 0
                    If IsDBNull(Rs5!PAIDAMT.Value) = True Then Rs5!PAIDAMT.Value = 0
                    ' Saves the zero and 100 defaults written above before the amounts are used.
                    Rs5.Update()

                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        ' With TXJN "Y" or "y" the tax is paid separately, so UNTAXAMT is left out
                        ' of the amount due; otherwise it is added. Example: PSHAMT 10,000,
                        ' PDCNTAMT 500, UNTAXAMT 475, ADVREST 1,000, OTINA 200, OTOUTA 100, others
                        ' 0: 8,400 here, 8,875 in the other branch.
                        MBEPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                          - Rs5!ADVREST.Value - Rs5!ADVUSED.Value _
                                          - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                          + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                        ' BRDPAY is the same amount before advances are taken off. Example: with
                        ' the numbers above and TXJN "Y" it is 9,400.
                        BRDPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                          - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                          + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                    Else
                        MBEPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                          + Rs5!UNTAXAMT.Value - Rs5!ADVREST.Value _
                                          - Rs5!ADVUSED.Value - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                          + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                        ' BRDPAY here includes the tax. With the example figures above it is
                        ' 9,875.
                        BRDPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                          + Rs5!UNTAXAMT.Value _
                                          - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                          + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                    End If
                    ' A row whose credits exceed its charges counts as zero owed instead of
                    ' lowering the total.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        ' Example: PSHAMT 1,000 with ADVREST 1,500 gives -500, which is stored as
                        ' 0.
                        MBEPAY = 0
                    End If
                    ' PPAIDAMT is subtracted after the clamp at zero, so an order paid beyond its
                    ' due shows a negative balance. Example: due 8,875 and paid 3,000 gives 5,875,
                    ' shown as "5,875.0".
                    TBEPAY = TBEPAY + MBEPAY - Rs5!PPAIDAMT.Value
                    ' CBEPAY is the formatted balance that Text1(18) shows.
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")

                Else                         '=====> 數單一起付者
                    ' Seek left the cursor on the customer's first row in CODE order. The check
                    ' and invoice boxes therefore show that row, which need not be the clicked
                    ' order.
                    If IsDBNull(Rs5!CHKNBR.Value) = False Then
                        ExpModule1.Text1(0).Text = Rs5!CHKNBR.Value
                        OCHKN = Rs5!CHKNBR.Value
                    Else
                        ExpModule1.Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    ExpModule1.Text1(0).MaxLength = 14

                    If IsDBNull(Rs5!CHKAMT.Value) = False Then
                        ExpModule1.Text1(1).Text = Rs5!CHKAMT.Value
                        OCHKA = Rs5!CHKAMT.Value
                    Else
                        ExpModule1.Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    ExpModule1.Text1(1).MaxLength = 10

                    If IsDBNull(Rs5!CHKBNK.Value) = False Then
                        ExpModule1.Text1(2).Text = Rs5!CHKBNK.Value
                        OCHKB = Rs5!CHKBNK.Value
                    Else
                        ExpModule1.Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    ExpModule1.Text1(2).MaxLength = 12

                    If IsDBNull(Rs5!CHKACNT.Value) = False Then
                        ExpModule1.Text1(3).Text = Rs5!CHKACNT.Value
                        OCHKC = Rs5!CHKACNT.Value
                    Else
                        ExpModule1.Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    ExpModule1.Text1(3).MaxLength = 14

                    If IsDBNull(Rs5!CHKNB2.Value) = False Then
                        ExpModule1.Text1(4).Text = Rs5!CHKNB2.Value
                        OCHKN2 = Rs5!CHKNB2.Value
                    Else
                        ExpModule1.Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    ExpModule1.Text1(4).MaxLength = 14

                    If IsDBNull(Rs5!CHKAM2.Value) = False Then
                        ExpModule1.Text1(5).Text = Rs5!CHKAM2.Value
                        OCHKA2 = Rs5!CHKAM2.Value
                    Else
                        ExpModule1.Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    ExpModule1.Text1(5).MaxLength = 10

                    If IsDBNull(Rs5!CHKBN2.Value) = False Then
                        ExpModule1.Text1(6).Text = Rs5!CHKBN2.Value
                        OCHKB2 = Rs5!CHKBN2.Value
                    Else
                        ExpModule1.Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    ExpModule1.Text1(6).MaxLength = 12

                    If IsDBNull(Rs5!CHKACN2.Value) = False Then
                        ExpModule1.Text1(7).Text = Rs5!CHKACN2.Value
                        OCHKC2 = Rs5!CHKACN2.Value
                    Else
                        ExpModule1.Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    ExpModule1.Text1(7).MaxLength = 14


                    If IsDBNull(Rs5!UNINVNBR.Value) = False Then
                        ExpModule1.Text1(8).Text = Rs5!UNINVNBR.Value
                    Else
                        ExpModule1.Text1(8).Text = ""
                    End If
                    ExpModule1.Text1(8).MaxLength = 15

                    ' These totals are not declared in this method, so they are cleared before
                    ' each run; otherwise a second double-click would add to the last one.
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
                    ' Each order has its own percentage, so none is shown for the combined view
                    ' and the tax caption reads "+ 應稅 % :".
                    EUNIP = ""
                    ' A fresh Requery and Seek start the summing walk at the customer's first row.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Rs5.EOF = False Then
                        ' OFA keeps the starting customer code; the loop adds rows only while CODE
                        ' still equals it.
                        OFA = Rs5.Fields("CODE").Value   '===> 客戶碼
                        Do
                            ' MFA is overwritten with each row's code, so after the loop it still
                            ' holds OFA's value only if the loop ended on EOF.
                            ExpTableStru.MFA = Rs5!CODE.Value  '===> 同一客戶所屬的許多付款單

                            ' ACFA, PKPI and PKBT are taken from each row the loop reaches.
                            ACFA = ExpTableStru.MFA

                            PKPI = Rs5.Fields("PINUMBER").Value
                            PKBT = Rs5!PKNO.Value

                            ' The first row with another CODE ends the walk before any of its
                            ' values are added.
                            If ExpTableStru.MFA = OFA Then
                                ' Null amounts are written back as 0 first, as in the single-order
                                ' branch, so the sums below never meet DBNull.
                                For Each nf As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
                                    If IsDBNull(Rs5.Fields(nf).Value) = True Then Rs5.Fields(nf).Value = 0
                                Next
                                ' The zeros are saved before the sums below read the row.
                                Rs5.Update()
                                ' These are running totals of the shipment, paid and discount
                                ' amounts, one row at a time.
                                NPSHA = NPSHA + Rs5!PSHAMT.Value
                                NPPAY = NPPAY + Rs5!PPAIDAMT.Value
                                NDNTA = NDNTA + Rs5!PDCNTAMT.Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' The advance credited per order is capped at what that order
                                    ' owes before advances, so one order's surplus advance never
                                    ' lowers another order's balance. Example: order owes 800
                                    ' before advances and ADVREST + ADVUSED is 1,000; only 800 is
                                    ' added to NADVR.
                                    If Rs5!ADVREST.Value + Rs5!ADVUSED.Value <= _
                                          Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                        - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                        + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value Then
                                        NADVR = NADVR + Rs5!ADVREST.Value + Rs5!ADVUSED.Value
                                    Else
                                        NADVR = NADVR + Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                        - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                        + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                                    End If
                                Else
                                    ' Without the separate-tax flag, the cap includes UNTAXAMT,
                                    ' matching that mode's formula. Example: PSHAMT 1,000,
                                    ' UNTAXAMT 50 and advances of 1,200 add only 1,050 to NADVR.
                                    If Rs5!ADVREST.Value + Rs5!ADVUSED.Value <= Rs5!PSHAMT.Value _
                                   - Rs5!PDCNTAMT.Value + Rs5!UNTAXAMT.Value _
                                   - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                   + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value Then
                                        NADVR = NADVR + Rs5!ADVREST.Value + Rs5!ADVUSED.Value
                                    Else
                                        NADVR = NADVR + Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                   + Rs5!UNTAXAMT.Value _
                                        - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                        + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                                    End If
                                End If
                                ' Deductions, subsidies, net amount and tax are summed without any
                                ' cap.
                                NINAA = NINAA + Rs5!OTINA.Value
                                NINAB = NINAB + Rs5!OTINB.Value
                                NOUAA = NOUAA + Rs5!OTOUTA.Value
                                NOUAB = NOUAB + Rs5!OTOUTB.Value
                                NINVNEA = NINVNEA + Rs5!UNNETAMT.Value
                                NINVTXA = NINVTXA + Rs5!UNTAXAMT.Value
                                ' The amount owed per row uses the same formulas as the
                                ' single-order branch, including the clamp at zero.
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    MBEPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                                  - Rs5!ADVREST.Value - Rs5!ADVUSED.Value _
                                                  - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                               + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                                    BRDPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                              - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                              + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                                Else
                                    MBEPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                                  + Rs5!UNTAXAMT.Value - Rs5!ADVREST.Value _
                                                  - Rs5!ADVUSED.Value - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                               + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                                    BRDPAY = Rs5!PSHAMT.Value - Rs5!PDCNTAMT.Value _
                                                  + Rs5!UNTAXAMT.Value _
                                                  - Rs5!OTINA.Value - Rs5!OTINB.Value _
                                                  + Rs5!OTOUTA.Value + Rs5!OTOUTB.Value
                                End If
                                If MBEPAY > 0 Then
                                    MBEPAY = MBEPAY
                                Else
                                    MBEPAY = 0
                                End If
                                ' TBEPAY is the balance after payments; GBEPAY is the same total
                                ' before PPAIDAMT is subtracted.
                                TBEPAY = TBEPAY + MBEPAY - Rs5!PPAIDAMT.Value
                                ' Example: two orders owing 5,000 and 3,000, with 2,000 paid on
                                ' the first, give GBEPAY 8,000 and TBEPAY 6,000.
                                GBEPAY = GBEPAY + MBEPAY
                                ' MoveNext past the last row sets EOF, which ends the walk.
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                        ' The summed totals are formatted like the single-order strings, so the
                        ' display code below serves both branches.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        ' Discount percentages of different orders cannot be added, so the
                        ' discount caption shows no percentage.
                        MDNT = ""
                        MDNTA = Format(NDNTA, "###,###,##0.0")

                        ' The advance row shows NADVR, the capped sum, not the raw ADVREST plus
                        ' ADVUSED totals.
                        MADVR = Format(NADVR, "###,###,##0.0")

                        ' Each order has its own deduction and subsidy names, so generic captions
                        ' are used for the totals.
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
                        ' Text1(18) shows TBEPAY, the combined balance after payments.
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    End If
                End If

                ' Rows 0 to 7 label the two checks, each as number, amount, bank and account. Row
                ' 8 is the invoice serial.
                ExpModule1.Label1(0).Text = "票據號碼 1"

                ExpModule1.Label1(1).Text = "付款金額 1"

                ExpModule1.Label1(2).Text = "付款銀行 1"

                ExpModule1.Label1(3).Text = "銀行帳號 1"


                ExpModule1.Label1(4).Text = "票據號碼 2"

                ExpModule1.Label1(5).Text = "付款金額 2"

                ExpModule1.Label1(6).Text = "付款銀行 2"

                ExpModule1.Label1(7).Text = "銀行帳號 2"

                ExpModule1.Label1(8).Text = "統一發票編號"

                ' Captions 9 to 18 carry the sign of each term: shipment, minus discount, plus
                ' tax, minus advances, minus two deductions, plus two subsidies, minus amount
                ' paid, equals the total due.
                ExpModule1.Label1(9).Text = ">>出貨金額: "

                ' Example: MDNT "5.0%" gives "- 折扣: 5.0% ", and the combined view's blank MDNT
                ' gives "- 折扣:  ".
                ExpModule1.Label1(10).Text = "- 折扣: " & MDNT & " "

                ExpModule1.Label1(11).Text = "+ 應稅 " & EUNIP & "% :"

                ExpModule1.Label1(12).Text = "- 預付款: "

                ' In the single-order view these captions use the row's own names, such as INARMK.
                ' The combined view uses the generic names set above.
                ExpModule1.Label1(13).Text = "- " & MINRA & ": "

                ExpModule1.Label1(14).Text = "- " & MINRB & ": "

                ExpModule1.Label1(15).Text = "+ " & MOURA & ": "

                ExpModule1.Label1(16).Text = "+ " & MOURB & ": "

                ExpModule1.Label1(17).Text = "- 已付貨款: "

                ExpModule1.Label1(18).Text = "= 應付總額: "

                ' Rows 0 to 8 use the same grid as the invoice screen: 300 units apart starting at
                ' 300, with labels at 3700 and 1900 wide.
                For f = 0 To 8
                    If f = 0 Or f = 3 Or f = 4 Or f = 7 Then MaxLen = 14
                    If f = 1 Or f = 5 Then MaxLen = 10

                    If f = 8 Then MaxLen = 15
                    If f = 2 Or f = 6 Then MaxLen = 12

                    ExpModule1.Label1(f).Visible = True
                    ExpModule1.Label1(f).Top = ProSinMdl01.ScrRate * (300 + (f * 300))
                    ExpModule1.Label1(f).Left = ProSinMdl01.ScrRate2 * 3700
                    ExpModule1.Label1(f).Height = ProSinMdl01.ScrRate * 300
                    ExpModule1.Label1(f).Width = ProSinMdl01.ScrRate2 * 1900

                    If f > 8 Then
                        ExpModule1.Text1(f).Enabled = False
                    Else
                        ExpModule1.Text1(f).Enabled = True
                    End If

                    ExpModule1.Text1(f).Visible = True
                    ExpModule1.Text1(f).Top = ExpModule1.Label1(f).Top
                    ExpModule1.Text1(f).Left = ExpModule1.Label1(f).Left + ExpModule1.Label1(f).Width
                    ExpModule1.Text1(f).Height = ProSinMdl01.ScrRate * 300
                    If f <= 8 Then
                        ' Box width is 125 units per allowed character. Example: MaxLength 14
                        ' gives 1,750 times ScrRate2.
                        ExpModule1.Text1(f).Width = ProSinMdl01.ScrRate2 * 125 * ExpModule1.Text1(f).MaxLength
                        ' The hint box for input f is Text1(f + 20). It sits right of the input,
                        ' runs to 9600 and is read-only.
                        ExpModule1.Text1(f + 20).Visible = True
                        ExpModule1.Text1(f + 20).Top = ExpModule1.Text1(f).Top
                        ExpModule1.Text1(f + 20).Left = ExpModule1.Text1(f).Left + ExpModule1.Text1(f).Width
                        ExpModule1.Text1(f + 20).Height = ExpModule1.Text1(f).Height
                        ExpModule1.Text1(f + 20).Width = ProSinMdl01.ScrRate2 * 9600 - ExpModule1.Text1(f + 20).Left
                        ExpModule1.Text1(f + 20).Enabled = False
                    Else
                        ExpModule1.Text1(f).Width = ProSinMdl01.ScrRate2 * 9600 - ExpModule1.Text1(f).Left
                    End If
                Next
                ' Hints for the first check are: at most 14 characters, digits only, 12 characters
                ' or 6 Chinese characters, and 14 characters or 7 Chinese characters.
                ExpModule1.Text1(20).Text = "最多 14 碼"
                ExpModule1.Text1(21).Text = "請輸數字"
                ExpModule1.Text1(22).Text = "12 碼, 中文只能 6 碼"
                ExpModule1.Text1(23).Text = "14 碼, 中文只能 7 碼"

                ' The second check's hints repeat those of the first.
                ExpModule1.Text1(24).Text = "最多 14 碼"
                ExpModule1.Text1(25).Text = "請輸數字"
                ExpModule1.Text1(26).Text = "12 碼, 中文只能 6 碼"
                ExpModule1.Text1(27).Text = "14 碼, 中文只能 7 碼"
                ' The hint beside the invoice box is blanked, replacing any text left there from
                ' the invoice screen.
                ExpModule1.Text1(28).Text = ""

                ' Text1(29) and Text1(30), which the invoice screen fills with hint text, become
                ' read-only displays of the tax mode and the payment mode.
                ExpModule1.Text1(29).Visible = True
                ExpModule1.Text1(29).Enabled = False
                ' The tax mode and payment mode boxes sit 350 units below the invoice number row.
                ExpModule1.Text1(29).Top = ExpModule1.Label1(8).Top + (ProSinMdl01.ScrRate * 350)
                ' Example: Label1(8).Top is 2,700 times ScrRate, so both mode boxes sit at 3,050.
                ' The tax box spans 4400 to 5900 and the payment box 7300 to 8800.
                ExpModule1.Text1(29).Left = ProSinMdl01.ScrRate2 * 4400
                ExpModule1.Text1(29).Height = ProSinMdl01.ScrRate * 300
                ExpModule1.Text1(29).Width = ProSinMdl01.ScrRate2 * 1500
                ' TXJN "Y" or "y" reads as tax paid separately and anything else as tax paid
                ' together. The amount formulas use the same test.
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    ExpModule1.Text1(29).Text = "應稅分開付"
                Else
                    ExpModule1.Text1(29).Text = "應稅一起付"
                End If

                ExpModule1.Text1(30).Visible = True
                ExpModule1.Text1(30).Enabled = False
                ExpModule1.Text1(30).Top = ExpModule1.Label1(8).Top + (ProSinMdl01.ScrRate * 350)
                ExpModule1.Text1(30).Left = ProSinMdl01.ScrRate2 * 7300
                ExpModule1.Text1(30).Height = ProSinMdl01.ScrRate * 300
                ExpModule1.Text1(30).Width = ProSinMdl01.ScrRate2 * 1500
                ' A stored "J" shows combined payment whatever the current mode is.
                If SOMP = "J" Then
                    ExpModule1.Text1(30).Text = "數單一起付"
                Else
                    ' Otherwise SORM "1" shows several orders paid together, and any other value
                    ' shows one order at a time.
                    If Trim(SORM) = "1" Then
                        ExpModule1.Text1(30).Text = "數單一起付"
                    Else
                        ExpModule1.Text1(30).Text = "一單一單付"
                    End If

                End If

                ' Rows 9 to 18 are all read-only figures, laid out in two columns below the mode
                ' boxes.
                For f = 9 To 18
                    ExpModule1.Label1(f).Visible = True
                    If f = 9 Or f = 11 Or f = 13 Or f = 15 Or f = 17 Then
                        ' Rows 9 to 18 form two columns: odd f on the left at 3700, even f on the
                        ' right at 6600, each pair sharing a row. Example: f = 9 and f = 10 are
                        ' both at Label1(8).Top + 900, and each later pair is 600 lower.
                        ExpModule1.Label1(f).Top = ExpModule1.Label1(8).Top + (ProSinMdl01.ScrRate * 600) + (ProSinMdl01.ScrRate * (f - 8) * 300)
                        ExpModule1.Label1(f).Left = ProSinMdl01.ScrRate2 * 3700
                        ExpModule1.Label1(f).Width = ProSinMdl01.ScrRate2 * 1500
                        ExpModule1.Label1(f).Height = ProSinMdl01.ScrRate * 300
                    End If
                    If f = 10 Or f = 12 Or f = 14 Or f = 16 Or f = 18 Then
                        ' Example: f = 9 and f = 10 both land at 2,700 + 600 + 300 = 3,600 times
                        ' ScrRate, and f = 17 and f = 18 land at 6,000.
                        ExpModule1.Label1(f).Top = ExpModule1.Label1(8).Top + (ProSinMdl01.ScrRate * 600) + (ProSinMdl01.ScrRate * (f - 9) * 300)
                        ExpModule1.Label1(f).Left = ProSinMdl01.ScrRate2 * 6600
                        ExpModule1.Label1(f).Width = ProSinMdl01.ScrRate2 * 1500
                        ExpModule1.Label1(f).Height = ProSinMdl01.ScrRate * 300
                    End If

                    ExpModule1.Text1(f).Visible = True
                    ExpModule1.Text1(f).Enabled = False
                    ExpModule1.Text1(f).Top = ExpModule1.Label1(f).Top
                    ' Example: a left-column box runs from 3700 + 1500 = 5200 to 6550, just before
                    ' the right column's labels at 6600. A right-column box spans 8100 to 9450,
                    ' inside the 9600 width.
                    ExpModule1.Text1(f).Left = ExpModule1.Label1(f).Left + (ProSinMdl01.ScrRate2 * 1500)
                    ExpModule1.Text1(f).Height = ProSinMdl01.ScrRate * 300
                    ExpModule1.Text1(f).Width = ProSinMdl01.ScrRate2 * 1350
                Next

                ' Each amount lines up with the sign in its caption, so the boxes read as the
                ' formula for the amount due in Text1(18).
                ExpModule1.Text1(9).Text = MPSHA
                ExpModule1.Text1(10).Text = MDNTA
                ExpModule1.Text1(11).Text = MINVTXA

                ExpModule1.Text1(12).Text = MADVR

                ExpModule1.Text1(13).Text = MINAA
                ExpModule1.Text1(14).Text = MINAB
                ExpModule1.Text1(15).Text = MOUAA
                ExpModule1.Text1(16).Text = MOUAB

                ExpModule1.Text1(17).Text = MPPAY

                ExpModule1.Text1(18).Text = CBEPAY

                ' Focus goes to the first check number.
                ExpModule1.Text1(0).Focus()
            Else
                ' This is reached only when the user declined the mode switch. ExpModule1 is not
                ' refilled, and the list keeps focus.
                List2.Focus()
            End If
        End If
    End Sub

End Class
