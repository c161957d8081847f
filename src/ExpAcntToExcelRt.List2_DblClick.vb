' Responds to a double-click on the second list box by finding the matching Rs5 record, through a
' key taken from the index-aligned first list, and then filling and laying out the Label1/Text1
' control arrays. When ExpTableStru.PRTFORM is "CAC" it shows one record's invoice, deduction and
' subsidy fields for editing. Otherwise it treats the record's CODE as a group: it may reset the
' group's payments when the stored payment style (PAIDMRK) conflicts with OSORM, marks or clears
' the group for printing through CHOS1, and computes amounts due for the selected record or for
' the whole group. Results pass through shared variables such as PiRec, SOMP, NOSAME, the O*, M*
' and N* fields, TBEPAY and CBEPAY. Rs5 must be an open, updatable recordset that has a "CODE"
' index.
Partial Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form
#Region "WINDOWS CONTRO DESIGNER"
    ''' <summary>
    ''' Each mode ends in Exit Sub. When the ITMREC lookup reaches EOF, the form is left exactly as
    ''' it was, because both EOF branches are empty.
    ''' </summary>
    Private Sub List2_DblClick()
        ' The same loop index serves every layout loop below. Each loop resets it, so no value
        ' carries over from one loop to the next.
        Dim pSelPbk1 As Integer
        If ExpTableStru.PRTFORM = "CAC" Then   '第一種收款方式
            ' List1 and List2 are kept index-aligned. Selecting the same index in List1 lets its
            ' text supply the record key. Val reads only the leading number, so a text such as
            ' "123 ABC" gives 123, and text with no leading digits gives 0.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery reloads the recordset before the search, so values saved by earlier updates
            ' are seen. The ADO Find arguments 1, 1 search forward starting from the first record.
            ' A failed match leaves the recordset at EOF.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , 1, 1)
            ' An empty EOF branch means that a key with no matching record changes nothing on
            ' screen.
            If Rs5.EOF Then
            Else
                ' The CAC captions cover the invoice setup (percent, fixed amount, no-invoice
                ' mark), two deductions, two subsidies, the computed invoice figures and the
                ' invoice number. Each caption pairs with the Text1 box of the same index.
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
                ' Each field follows one pattern: a DBNull value becomes an empty box, MaxLength
                ' caps the input, and the box at index+20 receives a hint text. MaxLength also
                ' sets the box width in the layout loop below.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else : Text1(0).Text = ""
                End If
                ' MaxLength 6 gives a width of ScrRate2*750, because the layout loop allows 125
                ' units for each character.
                Text1(0).MaxLength = 6
                Text1(20).Text = "請輸數字, 不要輸 % "
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(1).Text = Rs5.Fields("UNNETAMT").Value
                Else : Text1(1).Text = ""
                End If
                ' UNNETAMT is loaded into both the editable box 1 and the read-only box 13. The
                ' layout loop disables box 13.
                Text1(1).MaxLength = 10
                Text1(21).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
                    Text1(2).Text = Rs5.Fields("TFRMRK").Value
                Else : Text1(2).Text = ""
                End If
                ' TFRMRK is capped at two characters. Its hint asks for N to suppress the invoice
                ' and a blank to issue one.
                Text1(2).MaxLength = 2
                Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"
                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                    Text1(3).Text = Rs5.Fields("INARMK").Value
                Else : Text1(3).Text = ""
                End If
                Text1(3).MaxLength = 10
                Text1(23).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    Text1(4).Text = Rs5.Fields("OTINA").Value
                Else : Text1(4).Text = ""
                End If
                Text1(4).MaxLength = 10
                Text1(24).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                    Text1(5).Text = Rs5.Fields("INBRMK").Value
                Else : Text1(5).Text = ""
                End If
                Text1(5).MaxLength = 10
                Text1(25).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    Text1(6).Text = Rs5.Fields("OTINB").Value
                Else : Text1(6).Text = ""
                End If
                Text1(6).MaxLength = 10
                Text1(26).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                    Text1(7).Text = Rs5.Fields("OUTARMK").Value
                Else : Text1(7).Text = ""
                End If
                Text1(7).MaxLength = 10
                Text1(27).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    Text1(8).Text = Rs5.Fields("OTOUTA").Value
                Else : Text1(8).Text = ""
                End If
                Text1(8).MaxLength = 10
                Text1(28).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                    Text1(9).Text = Rs5.Fields("OUTBRMK").Value
                Else : Text1(9).Text = ""
                End If
                Text1(9).MaxLength = 10
                Text1(29).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    Text1(10).Text = Rs5.Fields("OTOUTB").Value
                Else : Text1(10).Text = ""
                End If
                Text1(10).MaxLength = 10
                Text1(30).Text = "請輸數字"

                ' Boxes 11 to 15 are display-only totals. The layout loop disables them because
                ' their indexes fall between 11 and 15. Their MaxLength is left as it was, since
                ' they are sized to the right edge and not by their length.
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                    Text1(11).Text = Rs5.Fields("PSHAMT").Value
                Else : Text1(11).Text = ""
                End If
                ' The discount row is filled only when both DSCNT and PDCNTAMT are present. It
                ' shows them side by side, so DSCNT 5 and PDCNTAMT 250 give "5  =  250". If either
                ' value is null, the row is blank.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                    Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else : Text1(12).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(13).Text = Rs5.Fields("UNNETAMT").Value
                Else : Text1(13).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
                Else : Text1(14).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                    Text1(15).Text = Rs5.Fields("UNINVAMT").Value
                Else : Text1(15).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                    Text1(16).Text = Rs5.Fields("UNINVNBR").Value
                Else : Text1(16).Text = ""
                End If
                ' The invoice number is the one editable row after row 10. It has no hint box and
                ' is stretched to the right edge like the totals.
                Text1(16).MaxLength = 15
                ' Row i sits at ScrRate*(300+300*i), so row 2 is at ScrRate*900. The label starts
                ' at ScrRate2*3700 and is ScrRate2*1900 wide, which puts each text box at
                ' ScrRate2*5600. Rows 0–10 and row 16 are enabled; rows 11–15 are not.
                For pSelPbk1 = 0 To 16
                    Label1(pSelPbk1).Visible = True
                    Label1(pSelPbk1).Top = ScrRate * (300 + pSelPbk1 * 300)
                    Label1(pSelPbk1).Left = ScrRate2 * 3700
                    Label1(pSelPbk1).Height = ScrRate * 300
                    Label1(pSelPbk1).Width = ScrRate2 * 1900
                    If pSelPbk1 <= 10 Or pSelPbk1 = 16 Then
                        Text1(pSelPbk1).Enabled = True
                    Else
                        Text1(pSelPbk1).Enabled = False
                    End If
                    Text1(pSelPbk1).Visible = True
                    Text1(pSelPbk1).Top = Label1(pSelPbk1).Top
                    Text1(pSelPbk1).Left = Label1(pSelPbk1).Left + Label1(pSelPbk1).Width
                    Text1(pSelPbk1).Height = ScrRate * 300
                    ' Rows 0–10 get a width set by their length and a disabled hint box that fills
                    ' the space up to ScrRate2*9600. With MaxLength 10 the box is 1250 wide, so
                    ' the hint starts at 6850 and is 2750 wide, all scaled by ScrRate2.
                    If pSelPbk1 <= 10 Then
                        Text1(pSelPbk1).Width = ScrRate2 * 125 * Text1(pSelPbk1).MaxLength
                        Text1(pSelPbk1 + 20).Visible = True
                        Text1(pSelPbk1 + 20).Top = Text1(pSelPbk1).Top
                        Text1(pSelPbk1 + 20).Left = Text1(pSelPbk1).Left + Text1(pSelPbk1).Width
                        Text1(pSelPbk1 + 20).Height = Text1(pSelPbk1).Height
                        Text1(pSelPbk1 + 20).Width = ScrRate2 * 9600 - Text1(pSelPbk1 + 20).Left
                        Text1(pSelPbk1 + 20).Enabled = False
                    Else
                        ' Rows 11–16 have no hint box and run from ScrRate2*5600 to the right edge
                        ' at ScrRate2*9600.
                        Text1(pSelPbk1).Width = ScrRate2 * 9600 - Text1(pSelPbk1).Left
                    End If
                Next pSelPbk1
                ' Focus goes to the first editable box, the invoice percentage.
                Text1(0).Focus()
            End If
            Exit Sub
        Else ' 第二種付款方式
            ' Payment mode. It repeats the same ITMREC lookup and then works on every record that
            ' shares the found record's CODE.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , 1, 1)
            If Rs5.EOF Then
            Else
                ' MFA holds the group CODE. Every Seek-and-walk loop below uses it as the key of
                ' the "CODE" index.
                ExpTableStru.MFA = Rs5.Fields("CODE").Value
                ' SOMP is the payment style already stored on the record. "J" paired with OSORM
                ' "2", or "S" paired with OSORM "1", counts as a conflict and sets NOSAME to "Y".
                ' Every other combination gives "N".
                SOMP = Trim(Rs5.Fields("PAIDMRK").Value)  ' ** 這張應該要改成什麼付款方式
                If SOMP = "J" And Trim(OSORM) = "2" Then
                    NOSAME = "Y"
                Else
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        NOSAME = "Y"
                    Else
                        NOSAME = "N"
                    End If
                End If
                ' Each conflict case sets its own message, and the user confirms the switch of
                ' style. Confirming wipes the payment figures already entered for the group.
                If NOSAME = "Y" Then
                    If SOMP = "J" And Trim(OSORM) = "2" Then
                        MSG = ("你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!")
                    End If
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        MSG = ("你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!")
                    End If
                    ' vbMsgBoxRight right-aligns the message text, and vbYesNo limits the reply to
                    ' Yes or No.
                    STYLE = vbMsgBoxRight + vbYesNo
                    MSGREPLY = MsgBox(MSG, STYLE)
                    If MSGREPLY = vbYes Then
                        ' Seek places the recordset on the first record whose CODE equals MFA.
                        ' Records with equal keys are adjacent in index order, so the walk stops
                        ' at the first different CODE or at EOF. Each group record gets PPAIDAMT,
                        ' CHKAMT and CHKAM2 set to 0 and SENDMRK and PAIDMRK cleared, and Update
                        ' saves the record before MoveNext.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(ExpTableStru.MFA)
                        If Rs5.EOF Then
                        Else
                            Do Until Rs5.EOF
                                If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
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
                        ' After the reset the styles no longer conflict, so flow continues to the
                        ' print prompt. A No reply keeps "Y", skips all display and returns focus
                        ' to List2.
                        NOSAME = "N"
                    Else
                        NOSAME = "Y"
                    End If
                End If
                If NOSAME = "N" Then

                    ' The print prompt decides whether CHOS1 is stamped on every record of the
                    ' group.
                    MSG = ("你是否要將這張付款明細印出來 !!")

                    STYLE = vbMsgBoxRight + vbYesNo
                    MSGREPLY = MsgBox(MSG, STYLE)
                    ' A Yes reply writes "*" into CHOS1 across the group, and a No reply clears
                    ' it. Both use the same Seek-and-walk pattern as the reset, so they touch only
                    ' contiguous records with the same CODE.
                    If MSGREPLY = vbYes Then
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(ExpTableStru.MFA)
                        If Rs5.EOF Then
                        Else
                            Do Until Rs5.EOF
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
                        If Rs5.EOF Then
                        Else
                            Do Until Rs5.EOF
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

                    ' The recordset is reloaded and repositioned at the group's first record. The
                    ' grand total TBEPAY starts at 0 before either display mode adds to it.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)  ' Rs5第二後段顯示
                    TBEPAY = 0
                    ' SORM "2" (one document at a time) reads only the selected record, found again
                    ' by ITMREC. Any other value totals every record in the group.
                    If Trim(SORM) = "2" Then
                        ' In SORM "2" mode the Find starts again from the first record, so the
                        ' Seek above does not limit it. It lands on the record found by the
                        ' earlier lookup. ACFA, PKPI and PKBT keep that record's CODE, PINUMBER
                        ' and PKNO.
                        Rs5.Find("ITMREC='" & PiRec & "'", , 1, 1)
                        ACFA = Rs5.Fields("CODE").Value
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value

                        ' Each check field goes to its box and is also kept in the matching OCHK*
                        ' variable as loaded. Null text becomes "" and null amounts become 0.
                        If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else : Text1(0).Text = "" : OCHKN = ""
                        End If
                        Text1(0).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else : Text1(1).Text = "" : OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else : Text1(2).Text = "" : OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else : Text1(3).Text = "" : OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else : Text1(4).Text = "" : OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else : Text1(5).Text = "" : OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else : Text1(6).Text = "" : OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else : Text1(7).Text = "" : OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        ' The invoice number goes to row 8 and is capped at 15 characters, the
                        ' same cap the CAC mode uses.
                        If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                            Text1(8).Text = Rs5.Fields("UNINVNBR").Value  ' 統一發票號碼
                        Else : Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' Each amount is formatted with "###,###,##0.0", so 1234567.89 shows as
                        ' "1,234,567.9". A null or zero amount shows as "0.0" and is also written
                        ' back to the record as 0. Because of this, the formulas below never meet
                        ' DBNull. The Update further down saves these defaults.
                        If Not IsDBNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                            MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else : MPSHA = Format(0, "###,###,##0.0")
                            Rs5.Fields("PSHAMT").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else : MPPAY = Format(0, "###,###,##0.0")
                            Rs5.Fields("PPAIDAMT").Value = 0
                        End If
                        ' The discount percentage uses "#0.0#" plus "%", so 5 shows as "5.0%". A
                        ' null or zero discount gives empty text, which leaves the discount label
                        ' with no percentage.
                        If Not IsDBNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                            MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                        Else : MDNT = ""
                            Rs5.Fields("DSCNT").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else : MDNTA = Format(0, "###,###,##0.0")
                            Rs5.Fields("PDCNTAMT").Value = 0
                        End If

                        If Not IsDBNull(Rs5.Fields("ADVREST").Value) AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                            MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                        Else : MADVR = Format(0, "###,###,##0.0")
                            Rs5.Fields("ADVREST").Value = 0
                        End If
                        ' The remark fields are captions for the deduction and subsidy lines.
                        ' Their nulls become "" only in the variables and are not written back.
                        If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                            MINRA = Rs5.Fields("INARMK").Value
                        Else : MINRA = ""
                        End If
                        If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                            MINRB = Rs5.Fields("INBRMK").Value
                        Else : MINRB = ""
                        End If
                        If Not IsDBNull(Rs5.Fields("OTINA").Value) AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                            MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else : MINAA = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTINA").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("OTINB").Value) AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                            MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else : MINAB = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTINB").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                            MOURA = Rs5.Fields("OUTARMK").Value
                        Else : MOURA = ""
                        End If
                        If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                            MOURB = Rs5.Fields("OUTBRMK").Value
                        Else : MOURB = ""
                        End If
                        If Not IsDBNull(Rs5.Fields("OTOUTA").Value) AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                            MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else : MOUAA = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTOUTA").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("OTOUTB").Value) AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                            MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                        Else : MOUAB = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTOUTB").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                            MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else : MINVNEA = Format(0, "###,###,##0.0")
                            Rs5.Fields("UNNETAMT").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else : MINVTXA = Format(0, "###,###,##0.0")
                            Rs5.Fields("UNTAXAMT").Value = 0
                        End If
                        ' A null or zero UNPCNT defaults to 100. The default is written back, and
                        ' EUNIP carries it into the tax label as "100.0".
                        If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                            EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                        Else : EUNIP = Format(100, "###,###,##0.0")
                            Rs5.Fields("UNPCNT").Value = 100
                        End If
                        ' ADVUSED and PAIDAMT are set to 0 when null. ADVUSED appears in the
                        ' amount-due formula below.
                        If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                            Rs5.Fields("ADVUSED").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                            Rs5.Fields("PAIDAMT").Value = 0
                        End If
                        ' This Update saves every zero and 100 default written above, so the
                        ' stored record now matches what is shown.
                        Rs5.Update()
                        ' When TXJN is "Y" or "y", tax is paid separately and UNTAXAMT is left out
                        ' of the total. Otherwise it is added in. With PSHAMT 10000, PDCNTAMT 500,
                        ' UNTAXAMT 475, ADVREST 2000 and OTINA 100, MBEPAY is
                        ' 10000-500+475-2000-100 = 7875 (7400 with TXJN "Y"). BRDPAY uses the same
                        ' sum without the advance terms, giving 9875.
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            MBEPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                            BRDPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                        Else
                            MBEPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                            BRDPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                        End If
                        ' A negative amount due is clamped to 0. For example, an advance of 12000
                        ' against a pre-advance amount of 9875 gives 0.
                        If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0

                        ' TBEPAY is MBEPAY minus what has already been paid, and it is not
                        ' clamped. An MBEPAY of 7875 against a PPAIDAMT of 8000 gives -125, shown
                        ' as "-125.0".
                        TBEPAY = CDbl((TBEPAY + MBEPAY) - Rs5.Fields("PPAIDAMT").Value)
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")

                    Else
                        ' In group mode the check fields come from the record the Seek found. This
                        ' is the first record of the group in CODE order, which is not necessarily
                        ' the one selected in the list.
                        If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else : Text1(0).Text = "" : OCHKN = ""
                        End If
                        Text1(0).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else : Text1(1).Text = "" : OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else : Text1(2).Text = "" : OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else : Text1(3).Text = "" : OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else : Text1(4).Text = "" : OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else : Text1(5).Text = "" : OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else : Text1(6).Text = "" : OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else : Text1(7).Text = "" : OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
                            Text1(8).Text = Rs5.Fields("UNINVNBR").Value  ' 統一發票號碼
                        Else : Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' The group accumulators start at zero. EUNIP is cleared, so the tax label
                        ' shows no percentage in group mode.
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
                        ' The recordset is repositioned at the group's first record before the
                        ' totals loop. The earlier reads left the cursor there, but the fields are
                        ' read again after the reload.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(ExpTableStru.MFA)
                        If Rs5.EOF Then
                        Else
                            ' OFA fixes the group CODE. The loop stops at the first record whose
                            ' CODE differs. MFA is reassigned from each record, so it stays equal
                            ' to OFA for the whole walk.
                            OFA = Rs5.Fields("CODE").Value
                            Do Until Rs5.EOF
                                ExpTableStru.MFA = Rs5.Fields("CODE").Value
                                ACFA = ExpTableStru.MFA
                                PKPI = Rs5.Fields("PINUMBER").Value
                                PKBT = Rs5.Fields("PKNO").Value
                                If ExpTableStru.MFA = OFA Then
                                    ' Null numeric fields are set to 0 and saved before any
                                    ' summing, so one null in the group cannot turn the totals
                                    ' into DBNull.
                                    For Each pNulFld As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
                                        If IsDBNull(Rs5.Fields(pNulFld).Value) Then Rs5.Fields(pNulFld).Value = 0
                                    Next
                                    Rs5.Update()
                                    NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                    NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                    NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                    ' The advance counted for each record is ADVREST+ADVUSED,
                                    ' capped at the record's pre-advance amount, so the advance
                                    ' line never goes above what that record owes. With a
                                    ' pre-advance amount of 9875, an advance of 12000 adds 9875
                                    ' and an advance of 2000 adds 2000.
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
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
                                    ' The deduction, subsidy, invoice net and tax totals are plain
                                    ' sums over the group, with no cap.
                                    NINAA = NINAA + Rs5.Fields("OTINA").Value
                                    NINAB = NINAB + Rs5.Fields("OTINB").Value
                                    NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                    NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                    NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                    NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                    ' The amount due for each record uses the same formula and the
                                    ' same clamp as single-record mode. TBEPAY accumulates each
                                    ' record's clamped due minus its paid amount, while GBEPAY
                                    ' sums the clamped dues alone. Records with due/paid of
                                    ' 5000/1000 and 0/0 give a TBEPAY of 4000 and a GBEPAY of
                                    ' 5000.
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        MBEPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                        BRDPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                    Else
                                        MBEPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                        BRDPAY = CDbl(Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                    End If
                                    If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0

                                    TBEPAY = CDbl((TBEPAY + MBEPAY) - Rs5.Fields("PPAIDAMT").Value)
                                    GBEPAY = GBEPAY + MBEPAY
                                    Rs5.MoveNext()
                                    If Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop

                            ' The group totals are formatted the same way as single-record values.
                            ' The discount percentage is blank, and the remark captions are
                            ' replaced by generic first and second deduction and subsidy names,
                            ' because remarks differ between records.
                            MPSHA = Format(NPSHA, "###,###,##0.0")
                            MPPAY = Format(NPPAY, "###,###,##0.0")
                            MDNT = ""
                            MDNTA = Format(NDNTA, "###,###,##0.0")
                            MADVR = Format(NADVR, "###,###,##0.0")
                            MINRA = "扣除額 1"
                            MINRB = "扣除額 2"
                            MINAA = CDbl(Format(NINAA, "###,###,##0.0"))
                            MINAB = CDbl(Format(NINAB, "###,###,##0.0"))
                            MOURA = "補貼額 1"
                            MOURB = "補貼額 2"
                            MOUAA = CDbl(Format(NOUAA, "###,###,##0.0"))
                            MOUAB = CDbl(Format(NOUAB, "###,###,##0.0"))
                            MINVNEA = Format(NINVNEA, "###,###,##0.0")
                            MINVTXA = Format(NINVTXA, "###,###,##0.0")
                            CBEPAY = Format(TBEPAY, "###,###,##0.0")
                        End If
                    End If
                    ' The payment captions are rows 0–7 for two checks (number, amount, bank,
                    ' account) and row 8 for the invoice number. Captions 9–18 form the due-amount
                    ' breakdown, with the discount percentage, tax percentage and remark names
                    ' built into the text.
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
                    ' Rows 0–8 use the same geometry as the CAC layout: 300-unit rows from
                    ' ScrRate*300, label at 3700, input at 5600, and a disabled hint box running
                    ' to 9600.
                    For pSelPbk1 = 0 To 8
                        Label1(pSelPbk1).Visible = True
                        Label1(pSelPbk1).Top = ScrRate * (300 + pSelPbk1 * 300)
                        Label1(pSelPbk1).Left = ScrRate2 * 3700
                        Label1(pSelPbk1).Height = ScrRate * 300
                        Label1(pSelPbk1).Width = ScrRate2 * 1900
                        If pSelPbk1 <= 8 Then
                            Text1(pSelPbk1).Enabled = True
                            Text1(pSelPbk1).Enabled = True
                        Else
                            Text1(pSelPbk1).Enabled = False
                        End If
                        Text1(pSelPbk1).Visible = True
                        Text1(pSelPbk1).Top = Label1(pSelPbk1).Top
                        Text1(pSelPbk1).Left = Label1(pSelPbk1).Left + Label1(pSelPbk1).Width
                        Text1(pSelPbk1).Height = ScrRate * 300
                        If pSelPbk1 <= 8 Then
                            Text1(pSelPbk1).Width = ScrRate2 * 125 * Text1(pSelPbk1).MaxLength
                            Text1(pSelPbk1 + 20).Visible = True
                            Text1(pSelPbk1 + 20).Top = Text1(pSelPbk1).Top
                            Text1(pSelPbk1 + 20).Left = Text1(pSelPbk1).Left + Text1(pSelPbk1).Width
                            Text1(pSelPbk1 + 20).Height = Text1(pSelPbk1).Height
                            Text1(pSelPbk1 + 20).Width = ScrRate2 * 9600 - Text1(pSelPbk1 + 20).Left
                            Text1(pSelPbk1 + 20).Enabled = False
                        Else
                            Text1(pSelPbk1).Width = ScrRate2 * 9600 - Text1(pSelPbk1).Left
                        End If
                    Next pSelPbk1

                    ' The hint texts give the length caps set on boxes 0–7. The row 8 hint is
                    ' cleared.
                    Text1(20).Text = "最多 14 碼"
                    Text1(21).Text = "請輸數字"
                    Text1(22).Text = "12 碼, 中文只能 6 碼"
                    Text1(23).Text = "14 碼, 中文只能 7 碼"
                    Text1(24).Text = "最多 14 碼"
                    Text1(25).Text = "請輸數字"
                    Text1(26).Text = "12 碼, 中文只能 6 碼"
                    Text1(27).Text = "14 碼, 中文只能 7 碼"
                    Text1(28).Text = ""

                    ' Boxes 29 and 30 become read-only status boxes on one line, 350 units below
                    ' row 8. With row 8 at ScrRate*2700 they sit at ScrRate*3050. Box 29 shows the
                    ' tax mode from TXJN.
                    Text1(29).Visible = True
                    Text1(29).Enabled = False
                    Text1(29).Top = Label1(8).Top + ScrRate * 350
                    Text1(29).Left = ScrRate2 * 4400
                    Text1(29).Height = ScrRate * 300
                    Text1(29).Width = ScrRate2 * 1500
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        Text1(29).Text = "應稅分開付"
                    Else : Text1(29).Text = "應稅一起付"
                    End If
                    Text1(30).Visible = True
                    Text1(30).Enabled = False
                    Text1(30).Top = Label1(8).Top + ScrRate * 350
                    Text1(30).Left = ScrRate2 * 7300
                    Text1(30).Height = ScrRate * 300
                    Text1(30).Width = ScrRate2 * 1500
                    ' Box 30 shows the combined payment style when SOMP is "J" or SORM is "1". It
                    ' shows the one-by-one style otherwise.
                    If SOMP = "J" Then
                        Text1(30).Text = "數單一起付"
                    Else
                        If Trim(SORM) = "1" Then
                            Text1(30).Text = "數單一起付"
                        Else
                            Text1(30).Text = "一單一單付"
                        End If
                    End If

                    ' The breakdown is a two-column grid. Odd rows sit on the left at 3700 and
                    ' even rows on the right at 6600, and each pair shares a line. Rows 9/10 are
                    ' at row 8's top plus ScrRate*900 and rows 11/12 at plus ScrRate*1500, moving
                    ' 600 units for each pair. Each value box sits 1500 to the right of its label,
                    ' is 1350 wide and is disabled.
                    For pSelPbk1 = 9 To 18
                        Label1(pSelPbk1).Visible = True

                        If pSelPbk1 = 9 Or pSelPbk1 = 11 Or pSelPbk1 = 13 Or pSelPbk1 = 15 Or pSelPbk1 = 17 Then
                            Label1(pSelPbk1).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (pSelPbk1 - 8) * 300
                            Label1(pSelPbk1).Left = ScrRate2 * 3700
                            Label1(pSelPbk1).Width = ScrRate2 * 1500
                            Label1(pSelPbk1).Height = ScrRate * 300
                        End If
                        If pSelPbk1 = 10 Or pSelPbk1 = 12 Or pSelPbk1 = 14 Or pSelPbk1 = 16 Or pSelPbk1 = 18 Then
                            Label1(pSelPbk1).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (pSelPbk1 - 9) * 300
                            Label1(pSelPbk1).Left = ScrRate2 * 6600
                            Label1(pSelPbk1).Width = ScrRate2 * 1500
                            Label1(pSelPbk1).Height = ScrRate * 300
                        End If
                        Text1(pSelPbk1).Visible = True
                        Text1(pSelPbk1).Enabled = False
                        Text1(pSelPbk1).Top = Label1(pSelPbk1).Top
                        Text1(pSelPbk1).Left = Label1(pSelPbk1).Left + ScrRate2 * 1500
                        Text1(pSelPbk1).Height = ScrRate * 300
                        Text1(pSelPbk1).Width = ScrRate2 * 1350
                    Next pSelPbk1

                    ' Values are placed in caption order: shipped amount, discount, tax, advance,
                    ' two deductions, two subsidies, paid amount and total due. Box 11 shows the
                    ' tax even when TXJN "Y" leaves the tax out of the total.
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
                    ' Focus moves to the first check-number box for payment entry.
                    Text1(0).Focus()
                Else
                    ' This branch runs only when the user declined the style switch. The form
                    ' keeps its previous content and focus returns to the list.
                    List2.Focus()
                End If
            End If
            Exit Sub
        End If
    End Sub
#End Region
End Class
