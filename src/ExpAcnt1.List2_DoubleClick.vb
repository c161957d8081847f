Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both layouts reuse the same named controls: the CAC path re-captions rows 0 to 15 and the
    ''' payment path rows 0 to 18. Each call therefore sets captions, MaxLength and geometry again
    ''' rather than relying on a previous layout.
    ''' </summary>
    Private Sub List2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.DoubleClick
        Dim WORK1 As Integer
        ' Geometry is given in base units, scaled by ScrRate for vertical values and by ScrRate2
        ' for horizontal ones. The form is pinned to the top-left corner and sized 9600 by 7200
        ' base units; 9600 is also the right edge the grid rows stretch to below.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' List1 is hidden but still used: it runs parallel to List2, and its entry at the same
        ' index carries the ITMREC number that identifies the record.
        List1.Visible = False
        List2.Visible = True
        ' The CAC view edits one record's invoice settings and returns early, so none of the
        ' payment logic further down runs for it.
        If PRTFORM = "CAC" Then
            List1.SelectedIndex = List2.SelectedIndex
            ' Val reads the leading number from List1's text, so "125 ..." gives 125, and that
            ' number is then quoted as text in the ITMREC criterion.
            PiRec = Val(List1.Text)
            ' Requery refreshes Rs5 before the search; Find then leaves the cursor on the matching
            ' record or at EOF.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , ADODB.SearchDirectionEnum.adSearchForward, 1)
            ' No match: the form is already resized and List1 hidden, but no caption or field is
            ' changed.
            If Rs5.EOF Then Exit Sub
            ' Captions for rows 0 to 15. Rows 0 to 10 become editable inputs, and rows 11 to 15
            ' are the totals that the layout loop below shows read-only.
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

            ' Each field is copied into its box, with DBNull shown as empty text. Each MaxLength
            ' matches the width the layout loop gives that box, here 6 characters for the
            ' percentage row.
            If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                Text10.Text = Rs5.Fields("UNPCNT").Value
            Else
                Text10.Text = ""
            End If
            Text10.MaxLength = 6
            ' Text120 to Text130 are the hint boxes to the right of Text10 to Text110; they
            ' receive input guidance, not data.
            Text120.Text = "請輸數字, 不要輸 % "
            If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                Text11.Text = Rs5.Fields("UNNETAMT").Value
            Else
                Text11.Text = ""
            End If
            Text11.MaxLength = 10
            Text121.Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
                Text12.Text = Rs5.Fields("TFRMRK").Value
            Else
                Text12.Text = ""
            End If
            ' The no-invoice mark allows 2 characters; its hint asks for N to skip the invoice and
            ' blank to issue one.
            Text12.MaxLength = 2
            Text122.Text = "不要開發票者輸入 N 要開時保持空白"
            ' Remark fields allow 10 characters, which the hint explains as 10 Latin or 5 Chinese
            ' characters.
            If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                Text13.Text = Rs5.Fields("INARMK").Value
            Else
                Text13.Text = ""
            End If
            Text13.MaxLength = 10
            Text123.Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                Text14.Text = Rs5.Fields("OTINA").Value
            Else
                Text14.Text = ""
            End If
            Text14.MaxLength = 10
            Text124.Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                Text15.Text = Rs5.Fields("INBRMK").Value
            Else
                Text15.Text = ""
            End If
            Text15.MaxLength = 10
            Text125.Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                Text16.Text = Rs5.Fields("OTINB").Value
            Else
                Text16.Text = ""
            End If
            Text16.MaxLength = 10
            Text126.Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                Text17.Text = Rs5.Fields("OUTARMK").Value
            Else
                Text17.Text = ""
            End If
            Text17.MaxLength = 10
            Text127.Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                Text18.Text = Rs5.Fields("OTOUTA").Value
            Else
                Text18.Text = ""
            End If
            Text18.MaxLength = 10
            Text128.Text = "請輸數字"
            If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                Text19.Text = Rs5.Fields("OUTBRMK").Value
            Else
                Text19.Text = ""
            End If
            Text19.MaxLength = 10
            Text129.Text = "英文可輸10字, 中文只能 5 字"
            If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                Text110.Text = Rs5.Fields("OTOUTB").Value
            Else
                Text110.Text = ""
            End If
            Text110.MaxLength = 10
            Text130.Text = "請輸數字"
            ' Rows 11 to 15 are display-only and get no MaxLength, because the layout loop
            ' disables these boxes.
            If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                Text111.Text = Rs5.Fields("PSHAMT").Value
            Else
                Text111.Text = ""
            End If
            ' The discount row joins the rate and the amount with " = ", so 5 and 50 give "5  =
            ' 50". If either value is DBNull the row stays empty.
            If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                Text112.Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
            Else
                Text112.Text = ""
            End If
            ' UNNETAMT appears twice: as the editable amount in Text11 and as the read-only net
            ' total in Text113.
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
            ' MaxLen per row mirrors the MaxLength values set above: 6 for row 0, 2 for row 2, and
            ' 10 for rows 1 and 3 to 10. Rows 11 to 15 get 0 and are sized to the right edge
            ' instead.
            For WORK1 = 0 To 15
                If WORK1 = 1 Or WORK1 = 3 Or WORK1 = 4 Or WORK1 = 5 _
                    Or WORK1 = 6 Or WORK1 = 7 Or WORK1 = 8 Or WORK1 = 9 _
                    Or WORK1 = 10 Then MaxLen = 10
                If WORK1 = 0 Then MaxLen = 6
                If WORK1 = 2 Then MaxLen = 2
                If WORK1 = 11 Or WORK1 = 12 Or WORK1 = 13 Or WORK1 = 14 _
                    Or WORK1 = 15 Then MaxLen = 0

                ' Controls are looked up by name, so row n needs controls named Label1n and
                ' Text1n, plus Text1(n+20) for rows up to 10. AutoSize is turned off so that the
                ' fixed width set below holds.
                Me.Controls("Label1" & WORK1).AutoSize = False
                Me.Controls("Label1" & WORK1).Visible = True
                ' Rows are 300 base units apart, starting at 300: row 3 sits at ScrRate * 1200 and
                ' row 15 at ScrRate * 4800.
                Me.Controls("Label1" & WORK1).Top = ScrRate * (300 + WORK1 * 300)
                Me.Controls("Label1" & WORK1).Left = ScrRate2 * 3700
                Me.Controls("Label1" & WORK1).Height = ScrRate * 300
                Me.Controls("Label1" & WORK1).Width = ScrRate2 * 1900
                If WORK1 <= 10 Then
                    Me.Controls("Text1" & WORK1).Enabled = True
                Else
                    Me.Controls("Text1" & WORK1).Enabled = False
                End If
                Me.Controls("Text1" & WORK1).Visible = True
                Me.Controls("Text1" & WORK1).Top = Me.Controls("Label1" & WORK1).Top
                ' The input box starts where its caption ends, at 3700 + 1900 = 5600 base units
                ' across.
                Me.Controls("Text1" & WORK1).Left = Me.Controls("Label1" & WORK1).Left + Me.Controls("Label1" & WORK1).Width
                Me.Controls("Text1" & WORK1).Height = ScrRate * 300
                If WORK1 <= 10 Then
                    ' Width is 125 base units per allowed character, so MaxLen 10 gives 1250 and
                    ' the box spans 5600 to 6850.
                    Me.Controls("Text1" & WORK1).Width = ScrRate2 * 125 * MaxLen
                    ' In "Text1" & WORK1 + 20 the addition runs before the concatenation, so row 0
                    ' addresses Text120 and row 10 addresses Text130.
                    Me.Controls("Text1" & WORK1 + 20).Visible = True
                    Me.Controls("Text1" & WORK1 + 20).Top = Me.Controls("Text1" & WORK1).Top
                    Me.Controls("Text1" & WORK1 + 20).Left = Me.Controls("Text1" & WORK1).Left + Me.Controls("Text1" & WORK1).Width
                    Me.Controls("Text1" & WORK1 + 20).Height = Me.Controls("Text1" & WORK1).Height
                    ' The hint box fills the rest of the row up to the 9600 edge, for a
                    ' 10-character row 9600 - 6850 = 2750 base units, and is disabled so it can't
                    ' be edited.
                    Me.Controls("Text1" & WORK1 + 20).Width = ScrRate2 * 9600 - Me.Controls("Text1" & WORK1 + 20).Left
                    Me.Controls("Text1" & WORK1 + 20).Enabled = False
                Else
                    ' Read-only total rows have no hint box, so the value box itself runs from
                    ' 5600 to the 9600 edge.
                    Me.Controls("Text1" & WORK1).Width = ScrRate2 * 9600 - Me.Controls("Text1" & WORK1).Left
                End If
            Next
            ' Focus goes to the percentage box, and the CAC path ends here.
            Text10.Focus()
            Exit Sub
        End If
        ' Payment path: the same ITMREC lookup as in the CAC branch, after which MFA keeps the
        ' record's CODE that every later group walk seeks on.
        List1.SelectedIndex = List2.SelectedIndex
        PiRec = Val(List1.Text)
        Rs5.Requery()
        Rs5.Find("ITMREC='" & PiRec & "'", , ADODB.SearchDirectionEnum.adSearchForward, 1)
        If Rs5.EOF Then Exit Sub
        MFA = Rs5.Fields("CODE").Value
        ' SOMP holds this record's trimmed PAIDMRK. NOSAME becomes "Y" only for the pairs J with
        ' OSORM "2" and S with OSORM "1"; any other pair, including an empty PAIDMRK, gives "N".
        SOMP = Trim(Rs5.Fields("PAIDMRK").Value)
        If SOMP = "J" And Trim(OSORM) = "2" Then
            NOSAME = "Y"
        ElseIf Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
            NOSAME = "Y"
        Else : NOSAME = "N"
        End If

        ' On a mismatch the user is asked whether to switch payment style; both messages say the
        ' entered payment amounts are first set to zero.
        If NOSAME = "Y" Then
            If SOMP = "J" And Trim(OSORM) = "2" Then
                MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            End If
            If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            End If
            ' 使用 MsgBox 函數, 其中的 MSG 為顯示的文字
            STYLE = MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo
            ' MsgBoxRight right-aligns the text, and YesNo limits the reply to Yes or No.
            MSGREPLY = MsgBox(MSG, STYLE)
            ' Yes: the paid amount, both marks and both cheque amounts are cleared on the CODE
            ' group. NOSAME then becomes "N" and SOMP is emptied, so the screen below continues as
            ' though no style had been chosen yet.
            If MSGREPLY = vbYes Then
                Rs5.Requery()
                ' The CODE index is selected so that Seek can position on MFA.
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    ' Seek lands on the first record whose CODE equals MFA. The loop updates it
                    ' and moves on, stopping at EOF or at the first record with another CODE, so
                    ' it covers the consecutive run of that CODE in index order.
                    Do
                        If Rs5.Fields("CODE").Value = MFA Then
                            Rs5.Fields("PPAIDAMT").Value = 0
                            Rs5.Fields("SENDMRK").Value = ""
                            Rs5.Fields("PAIDMRK").Value = ""
                            Rs5.Fields("CHKAMT").Value = 0
                            Rs5.Fields("CHKAM2").Value = 0
                            ' Update writes each record before MoveNext leaves it.
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else : Exit Do
                        End If
                    Loop
                End If
                NOSAME = "N"
                SOMP = ""
            Else
                ' No: NOSAME stays "Y", so the block below is skipped and focus returns to List2
                ' with nothing reset.
                NOSAME = "Y"
            End If
        End If
        ' The print question sets the CHOS1 mark for the whole CODE group, "*" on Yes and empty on
        ' No, using the same Seek-and-walk as the reset above.
        If NOSAME = "N" Then
            MSG = "你是否要將這張付款明細印出來 !!"
            ' 使用 MsgBox 函數, 其中的 MSG 為顯示的文字
            STYLE = MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo
            MSGREPLY = MsgBox(MSG, STYLE)
            If MSGREPLY = vbYes Then
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Do
                        If Rs5.Fields("CODE").Value = MFA Then
                            Rs5.Fields("CHOS1").Value = "*"
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else : Exit Do
                        End If
                    Loop
                End If
            Else
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    Do
                        If Rs5.Fields("CODE").Value = MFA Then
                            Rs5.Fields("CHOS1").Value = ""
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else : Exit Do
                        End If
                    Loop
                End If
            End If
            ' Repositions on the first record of the group. The SORM "2" branch then moves on to
            ' the clicked record; the other branch seeks again after its own Requery.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
            ' TBEPAY starts at zero: the SORM "2" branch adds one record to it, while the other
            ' branch sums the group.
            TBEPAY = 0
            ' With SORM "2" the fields come from the clicked record, found again by its ITMREC.
            If Trim(SORM) = "2" Then
                Rs5.Find("ITMREC='" & PiRec & "'", , ADODB.SearchDirectionEnum.adSearchForward, 1)
                ' ACFA, PKPI and PKBT keep this record's CODE, PINUMBER and PKNO.
                ACFA = Rs5.Fields("CODE").Value
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                ' Cheque boxes are loaded from the record, and their loaded values are also kept
                ' in OCHKN, OCHKA, OCHKB, OCHKC and the matching ...2 variables. Amounts default
                ' to 0 and texts to empty when DBNull.
                If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                    Text10.Text = Rs5.Fields("CHKNBR").Value
                    OCHKN = Rs5.Fields("CHKNBR").Value
                Else : Text10.Text = ""
                    OCHKN = ""
                End If
                Text10.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                    Text11.Text = Rs5.Fields("CHKAMT").Value
                    OCHKA = Rs5.Fields("CHKAMT").Value
                Else : Text11.Text = ""
                    OCHKA = 0
                End If
                Text11.MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                    Text12.Text = Rs5.Fields("CHKBNK").Value
                    OCHKB = Rs5.Fields("CHKBNK").Value
                Else : Text12.Text = ""
                    OCHKB = ""
                End If
                Text12.MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                    Text13.Text = Rs5.Fields("CHKACNT").Value
                    OCHKC = Rs5.Fields("CHKACNT").Value
                Else : Text13.Text = ""
                    OCHKC = ""
                End If
                Text13.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                    Text14.Text = Rs5.Fields("CHKNB2").Value
                    OCHKN2 = Rs5.Fields("CHKNB2").Value
                Else : Text14.Text = ""
                    OCHKN2 = ""
                End If
                Text14.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                    Text15.Text = Rs5.Fields("CHKAM2").Value
                    OCHKA2 = Rs5.Fields("CHKAM2").Value
                Else : Text15.Text = ""
                    OCHKA2 = 0
                End If
                Text15.MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                    Text16.Text = Rs5.Fields("CHKBN2").Value
                    OCHKB2 = Rs5.Fields("CHKBN2").Value
                Else : Text16.Text = ""
                    OCHKB2 = ""
                End If
                Text16.MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                    Text17.Text = Rs5.Fields("CHKACN2").Value
                    OCHKC2 = Rs5.Fields("CHKACN2").Value
                Else : Text17.Text = ""
                    OCHKC2 = ""
                End If
                Text17.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                    Text18.Text = Rs5.Fields("UNIVNBR").Value
                Else : Text18.Text = ""
                End If
                Text18.MaxLength = 15

                ' Each amount becomes a display string in "###,###,##0.0" form, so 1234.5 gives
                ' "1,234.5". DBNull or 0 shows "0.0", and the field is also set to 0 on the record
                ' so the formulas below don't meet DBNull.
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
                ' The discount rate is shown as a percentage such as "5.0%" using "#0.0#"; when it
                ' is missing or zero the text is empty, not "0.0%".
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
                ' Remark texts pass through unchanged, empty when DBNull, and are later placed
                ' inside the deduction and subsidy captions.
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
                ' A missing or zero UNPCNT is treated as 100 and written back, so the tax caption
                ' then reads "100.0".
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                    EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                Else : EUNIP = Format(100, "###,###,##0.0")
                    Rs5.Fields("UNPCNT").Value = 100
                End If

                ' ADVUSED and PAIDAMT are zero-filled but not displayed; ADVUSED enters the
                ' amount-due formulas.
                If IsDBNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
                If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0

                ' This single Update commits all the zero-fills made on this record above.
                Rs5.Update()
                ' TXJN "Y" or "y" leaves UNTAXAMT out of the amount due; otherwise the tax is
                ' added. With PSHAMT 1000, PDCNTAMT 50, UNTAXAMT 47.5, ADVREST 100, OTINA 20,
                ' OTOUTA 10 and the rest 0, the result is 1000 - 50 + 47.5 - 100 - 20 + 10 = 887.5
                ' without Y and 840 with Y. BRDPAY is the same sum without the advance terms.
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                Else
                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                End If
                ' An amount due below zero, for example when advances exceed the bill, is clamped
                ' to 0.
                If MBEPAY > 0 Then
                    MBEPAY = MBEPAY
                Else : MBEPAY = 0
                End If
                ' PPAIDAMT is subtracted after the clamp, so TBEPAY can go negative. With the
                ' 887.5 above and PPAIDAMT 300, TBEPAY is 587.5 and CBEPAY is "587.5".
                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                CBEPAY = Format(TBEPAY, "###,###,##0.0")
            Else
                ' Other SORM values: the cheque boxes come from the group's first record, where
                ' the Seek above left the cursor, while the summary is built from the whole CODE
                ' group.
                If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                    Text10.Text = Rs5.Fields("CHKNBR").Value
                    OCHKN = Rs5.Fields("CHKNBR").Value
                Else : Text10.Text = ""
                    OCHKN = ""
                End If
                Text10.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                    Text11.Text = Rs5.Fields("CHKAMT").Value
                    OCHKA = Rs5.Fields("CHKAMT").Value
                Else : Text11.Text = ""
                    OCHKA = 0
                End If
                Text11.MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                    Text12.Text = Rs5.Fields("CHKBNK").Value
                    OCHKB = Rs5.Fields("CHKBNK").Value
                Else : Text12.Text = ""
                    OCHKB = ""
                End If
                Text12.MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                    Text13.Text = Rs5.Fields("CHKACNT").Value
                    OCHKC = Rs5.Fields("CHKACNT").Value
                Else : Text13.Text = ""
                    OCHKC = ""
                End If
                Text13.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                    Text14.Text = Rs5.Fields("CHKNB2").Value
                    OCHKN2 = Rs5.Fields("CHKNB2").Value
                Else : Text14.Text = ""
                    OCHKN2 = ""
                End If
                Text14.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                    Text15.Text = Rs5.Fields("CHKAM2").Value
                    OCHKA2 = Rs5.Fields("CHKAM2").Value
                Else : Text15.Text = ""
                    OCHKA2 = 0
                End If
                Text15.MaxLength = 10
                If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                    Text16.Text = Rs5.Fields("CHKBN2").Value
                    OCHKB2 = Rs5.Fields("CHKBN2").Value
                Else : Text16.Text = ""
                    OCHKB2 = ""
                End If
                Text16.MaxLength = 12
                If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                    Text17.Text = Rs5.Fields("CHKACN2").Value
                    OCHKC2 = Rs5.Fields("CHKACN2").Value
                Else : Text17.Text = ""
                    OCHKC2 = ""
                End If
                Text17.MaxLength = 14
                If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                    Text18.Text = Rs5.Fields("UNIVNBR").Value
                Else : Text18.Text = ""
                End If
                Text18.MaxLength = 15
                '下面的 NOW 是為了重新計算合計額設定的
                NPSHA = 0 : NPPAY = 0 : NDNT = 0 : NDNTA = 0
                NPPAY = 0 : NADVR = 0 : NINAA = 0 : NINAB = 0
                NOUAA = 0 : NOUAB = 0 : NINVNEA = 0 : NINVTXA = 0
                TBEPAY = 0 : GBEPAY = 0 : EUNIP = ""

                ' After a fresh Requery and Seek, OFA fixes the CODE being summed; the loop stops
                ' at the first record with a different CODE or at EOF.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    OFA = Rs5.Fields("CODE").Value
                    Do
                        ' ACFA, PKPI and PKBT are overwritten on each pass, so after the loop they
                        ' hold the values of the group's last record.
                        MFA = Rs5.Fields("CODE").Value
                        ACFA = MFA
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        If MFA = OFA Then
                            ' Null amounts are set to 0 and written at once, so the sums below can
                            ' add every field.
                            For Each FLDN As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
                                If IsDBNull(Rs5.Fields(FLDN).Value) Then
                                    Rs5.Fields(FLDN).Value = 0
                                    Rs5.Update()
                                End If
                            Next
                            NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                            NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                            NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                ' The advance counted for each record is capped at that record's
                                ' own gross. With TXJN "Y" the gross is PSHAMT - PDCNTAMT - OTINA
                                ' - OTINB + OTOUTA + OTOUTB, for example 1000 - 50 - 20 + 10 =
                                ' 940, so ADVREST 1000 with ADVUSED 0 adds 940 to NADVR, not 1000.
                                If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                    NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                Else
                                    NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                            Else
                                ' Same cap when TXJN is not "Y", with UNTAXAMT included in the
                                ' gross.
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
                                ' single-record branch and is clamped at 0.
                                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            Else
                                MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            End If
                            If MBEPAY > 0 Then
                                MBEPAY = MBEPAY
                            Else : MBEPAY = 0
                            End If
                            ' TBEPAY sums each clamped amount less that record's PPAIDAMT, while
                            ' GBEPAY sums the clamped amounts alone. Two records due 500 and 300,
                            ' with 200 paid on the first, give TBEPAY 600 and GBEPAY 800.
                            TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                            GBEPAY = GBEPAY + MBEPAY

                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop

                    ' Group totals are formatted for the summary. The discount rate text is left
                    ' empty, and the remark captions are replaced by fixed generic labels.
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

            ' Captions for cheque 1 and cheque 2 (rows 0 to 7) and the invoice number (row 8).
            ' Summary captions on rows 9 to 18 each start with the sign their value carries in the
            ' amount due.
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
            ' EUNIP is empty after the group branch, so in that case this caption has no number
            ' before the % sign.
            Label111.Text = "+ 應稅 " & EUNIP & "% :"
            Label112.Text = "- 預付款: "

            Label113.Text = "- " & MINRA & ": "
            Label114.Text = "- " & MINRB & ": "
            Label115.Text = "+ " & MOURA & ": "
            Label116.Text = "+ " & MOURB & ": "
            Label117.Text = "- 已付貨款: "
            Label118.Text = "= 應付總額: "

            ' MaxLen per row matches the MaxLength set on the cheque boxes: 14 for numbers and
            ' accounts, 10 for amounts, 12 for banks and 15 for the invoice number.
            For WORK1 = 0 To 8
                If WORK1 = 0 Or WORK1 = 3 Or WORK1 = 4 Or WORK1 = 7 Then MaxLen = 14
                If WORK1 = 1 Or WORK1 = 5 Then MaxLen = 10
                If WORK1 = 8 Then MaxLen = 15
                If WORK1 = 2 Or WORK1 = 6 Then MaxLen = 12

                Me.Controls("Label1" & WORK1).Visible = True
                ' Same row grid as the CAC layout: row n at 300 + 300n, captions from 3700 to
                ' 5600, 125 units of box width per character and hint boxes to the 9600 edge. Row
                ' 8, for example, sits at 2700 with a 1875-wide box.
                Me.Controls("Label1" & WORK1).Top = ScrRate * (300 + WORK1 * 300)
                Me.Controls("Label1" & WORK1).Left = ScrRate2 * 3700
                Me.Controls("Label1" & WORK1).Height = ScrRate * 300
                Me.Controls("Label1" & WORK1).Width = ScrRate2 * 1900
                If WORK1 <= 8 Then
                    Me.Controls("Text1" & WORK1).Enabled = True
                Else
                    Me.Controls("Text1" & WORK1).Enabled = False
                End If
                Me.Controls("Text1" & WORK1).Visible = True
                Me.Controls("Text1" & WORK1).Top = Me.Controls("Label1" & WORK1).Top
                Me.Controls("Text1" & WORK1).Left = Me.Controls("Label1" & WORK1).Left + Me.Controls("Label1" & WORK1).Width
                Me.Controls("Text1" & WORK1).Height = ScrRate * 300
                If WORK1 <= 8 Then
                    Me.Controls("Text1" & WORK1).Width = ScrRate2 * 125 * MaxLen
                    Me.Controls("Text1" & WORK1 + 20).Visible = True
                    Me.Controls("Text1" & WORK1 + 20).Top = Me.Controls("Text1" & WORK1).Top
                    Me.Controls("Text1" & WORK1 + 20).Left = Me.Controls("Text1" & WORK1).Left + Me.Controls("Text1" & WORK1).Width
                    Me.Controls("Text1" & WORK1 + 20).Height = Me.Controls("Text1" & WORK1).Height
                    Me.Controls("Text1" & WORK1 + 20).Width = ScrRate2 * 9600 - Me.Controls("Text1" & WORK1 + 20).Left
                    Me.Controls("Text1" & WORK1 + 20).Enabled = False
                Else
                    Me.Controls("Text1" & WORK1).Width = ScrRate2 * 9600 - Me.Controls("Text1" & WORK1).Left
                End If
            Next
            ' Hints for rows 0 to 7; Text128, beside the invoice number, is cleared.
            Text120.Text = "最多 14 碼"
            Text121.Text = "請輸數字"
            Text122.Text = "12 碼, 中文只能 6 碼"
            Text123.Text = "14 碼, 中文只能 7 碼"
            Text124.Text = "最多 14 碼"
            Text125.Text = "請輸數字"
            Text126.Text = "12 碼, 中文只能 6 碼"
            Text127.Text = "14 碼, 中文只能 7 碼"
            Text128.Text = ""
            ' Text129 and Text130 leave the hint role and become read-only mode indicators, 350
            ' below row 8 at 4400 and 7300 across.
            Text129.Visible = True
            Text129.Enabled = False
            Text129.Top = Label18.Top + ScrRate * 350
            Text129.Left = ScrRate2 * 4400
            Text129.Height = ScrRate * 300
            Text129.Width = ScrRate2 * 1500
            ' Shows which TXJN tax mode the amount-due formulas above used.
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
            ' Shows the payment style. "J" in SOMP, or SORM "1" when SOMP isn't "J", reads as
            ' several bills paid together; anything else reads as one by one. After a confirmed
            ' switch SOMP is empty, so SORM decides.
            If SOMP = "J" Then
                Text130.Text = "數單一起付"
            Else
                If Trim(SORM) = "1" Then
                    Text130.Text = "數單一起付"
                Else
                    Text130.Text = "一單一單付"
                End If
            End If
            ' Summary rows 9 to 18 form two columns: odd rows on the left at 3700 and even rows on
            ' the right at 6600, with each pair sharing a top.
            For WORK1 = 9 To 18
                Me.Controls("Label1" & WORK1).Visible = True
                If WORK1 = 9 Or WORK1 = 11 Or WORK1 = 13 Or WORK1 = 15 Or WORK1 = 17 Then
                    ' In base units, with Label18 at 2700, rows 9 and 10 sit at 2700 + 600 + 300 =
                    ' 3600 and rows 11 and 12 at 4200. Each pair sits 600 lower than the last,
                    ' ending with rows 17 and 18 at 6000.
                    Me.Controls("Label1" & WORK1).Top = Label18.Top + ScrRate * 600 + ScrRate * (WORK1 - 8) * 300
                    Me.Controls("Label1" & WORK1).Left = ScrRate2 * 3700
                    Me.Controls("Label1" & WORK1).Width = ScrRate2 * 1500
                    Me.Controls("Label1" & WORK1).Height = ScrRate * 300
                End If
                If WORK1 = 10 Or WORK1 = 12 Or WORK1 = 14 Or WORK1 = 16 Or WORK1 = 18 Then
                    Me.Controls("Label1" & WORK1).Top = Label18.Top + ScrRate * 600 + ScrRate * (WORK1 - 9) * 300
                    Me.Controls("Label1" & WORK1).Left = ScrRate2 * 6600
                    Me.Controls("Label1" & WORK1).Width = ScrRate2 * 1500
                    Me.Controls("Label1" & WORK1).Height = ScrRate * 300
                End If
                Me.Controls("Text1" & WORK1).Visible = True
                Me.Controls("Text1" & WORK1).Enabled = False
                Me.Controls("Text1" & WORK1).Top = Me.Controls("Label1" & WORK1).Top
                ' Each value box starts 1500 after its caption and is 1350 wide, so left-column
                ' values span 5200 to 6550 and right-column values span 8100 to 9450.
                Me.Controls("Text1" & WORK1).Left = Me.Controls("Label1" & WORK1).Left + ScrRate2 * 1500
                Me.Controls("Text1" & WORK1).Height = ScrRate * 300
                Me.Controls("Text1" & WORK1).Width = ScrRate2 * 1350
            Next
            ' Summary values follow the caption signs: shipment, discount, tax, advances, two
            ' deductions, two subsidies, paid, and the amount due CBEPAY. After the group branch
            ' these are the summed totals.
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

            ' Focus goes to the first cheque number box.
            Text10.Focus()
        Else
            ' Reached when the user declined the style switch: nothing is shown and List2 keeps
            ' the focus.
            List2.Focus()
        End If
    End Sub
End Class
