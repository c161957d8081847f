Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills the form for the current List2 selection and takes no arguments; PRTFORM, OSORM, SORM
    ''' and TXJN choose the branches, and the found Rs5 row supplies the values. Every path that
    ''' finds no row, or that the user declines, ends at label 36300, which is the end of the
    ''' method, so the earlier screen contents stay as they were.
    ''' </summary>
    Private Sub List2_DblClickOLD()
        Dim I, J As Integer
        ' "CAC" edits the invoice and adjustment fields of one record; any other value goes to the
        ' payment layout in the Else branch.
        If ExpTableStru.PRTFORM = "CAC" Then
            ' List1 runs parallel to List2, so copying the index selects the matching key row. Val
            ' turns its text into the number PiRec, e.g. "123 ABC" gives 123, and text with no
            ' leading digits gives 0.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Searches forward for the row whose ITMREC equals PiRec; the number is joined into a
            ' quoted string criterion.
            Rs5.Find("ITMREC='" & PiRec & "'", , ADODB.SearchDirectionEnum.adSearchForward, 1)
            ' With no match the cursor is at EOF, and the jump skips every assignment, so the form
            ' keeps its previous layout.
            If Rs5.EOF Then GoTo 36300
            ' Rows 0 to 15 get captions: invoice percentage or fixed amount, a no-invoice mark,
            ' two deductions and two subsidies (name and amount each), then shipment amount,
            ' discount, net invoice, tax and invoice total.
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
            ' Each stored value is copied into its box, and a null becomes an empty box so the
            ' Text property never receives DBNull; the same check repeats for every field below.
            If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                Text10.Text = Rs5.Fields("UNPCNT").Value
            Else
                Text10.Text = ""
            End If
            ' MaxLength also drives the box width set further down, so changing it widens or
            ' narrows the box.
            Text10.MaxLength = 6
            ' Text120 to Text130 are read-only hint boxes; the loop below places box Text1(I+20)
            ' to the right of Text1(I).
            Text120.Text = "請輸數字, 不要輸 % "
            If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                ' UNNETAMT appears twice: here as the editable fixed invoice amount, and again in
                ' Text113 as the read-only net invoice amount.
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
            Text12.MaxLength = 2
            ' Text12 takes at most two characters; per the hint, N means no invoice and blank
            ' means one is issued.
            Text122.Text = "不要開發票者輸入 N 要開時保持空白"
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
            ' Text111 to Text115 are read-only totals; they get no MaxLength here, and their width
            ' comes from the loop's Else branch.
            If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                Text111.Text = Rs5.Fields("PSHAMT").Value
            Else
                Text111.Text = ""
            End If
            ' Discount percent and discount amount share one box as "percent  =  amount", and the
            ' box stays blank unless both are present; e.g. DSCNT 5 and PDCNTAMT 250 show "5  =
            ' 250".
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
            ' Width is 125 horizontal units per allowed character, scaled by ScrRate2; e.g. Text10
            ' with MaxLength 6 becomes 750 × ScrRate2, and a 10-character box becomes 1250 ×
            ' ScrRate2.
            Text10.Width = QuareTecMdl01.ScrRate2 * 125 * Text10.MaxLength
            Text11.Width = QuareTecMdl01.ScrRate2 * 125 * Text11.MaxLength
            Text12.Width = QuareTecMdl01.ScrRate2 * 125 * Text12.MaxLength
            Text13.Width = QuareTecMdl01.ScrRate2 * 125 * Text13.MaxLength
            Text14.Width = QuareTecMdl01.ScrRate2 * 125 * Text14.MaxLength
            Text15.Width = QuareTecMdl01.ScrRate2 * 125 * Text15.MaxLength
            Text16.Width = QuareTecMdl01.ScrRate2 * 125 * Text16.MaxLength
            Text17.Width = QuareTecMdl01.ScrRate2 * 125 * Text17.MaxLength
            Text18.Width = QuareTecMdl01.ScrRate2 * 125 * Text18.MaxLength
            Text19.Width = QuareTecMdl01.ScrRate2 * 125 * Text19.MaxLength
            Text110.Width = QuareTecMdl01.ScrRate2 * 125 * Text110.MaxLength
            For I = 0 To 15
                Controls("Label1" & I).Visible = True
                Controls("Label1" & I).Top = QuareTecMdl01.ScrRate * (300 + I * 300)
                Controls("Label1" & I).Left = QuareTecMdl01.ScrRate2 * 3700
                Controls("Label1" & I).Height = QuareTecMdl01.ScrRate * 300
                Controls("Label1" & I).Width = QuareTecMdl01.ScrRate2 * 1900
                ' Rows 0 to 10 take user input; rows 11 to 15 show stored totals and are disabled
                ' so they cannot be typed into.
                If I <= 10 Then
                    Controls("Text1" & I).Enabled = True
                Else
                    Controls("Text1" & I).Enabled = False
                End If
                Controls("Text1" & I).Visible = True
                Controls("Text1" & I).Top = Controls("Label1" & I).Top
                ' Each text box starts where its label ends, at (3700 + 1900) × ScrRate2 = 5600 ×
                ' ScrRate2.
                Controls("Text1" & I).Left = Controls("Label1" & I).Left + Controls("Label1" & I).Width
                Controls("Text1" & I).Height = QuareTecMdl01.ScrRate * 300
                ' Only input rows get a hint box: Text120 for I = 0 and Text130 for I = 10. Its
                ' width fills the space up to the 9600 × ScrRate2 right edge, so it shrinks as the
                ' input box grows.
                If I <= 10 Then
                    Controls("Text1" & I + 20).Visible = True
                    Controls("Text1" & I + 20).Top = Controls("Text1" & I).Top
                    Controls("Text1" & I + 20).Left = Controls("Text1" & I).Left + Controls("Text1" & I).Width
                    Controls("Text1" & I + 20).Height = Controls("Text1" & I).Height
                    Controls("Text1" & I + 20).Width = QuareTecMdl01.ScrRate2 * 9600 - Controls("Text1" & I + 20).Left
                    Controls("Text1" & I + 20).Enabled = False
                Else
                    ' Total rows have no hint box, so the value box itself stretches to the right
                    ' edge.
                    Controls("Text1" & I).Width = QuareTecMdl01.ScrRate2 * 9600 - Controls("Text1" & I).Left
                End If
            Next I
            ' Focus starts on the first input, the invoice percentage.
            Text10.Focus()
        Else
            ' Payment layout: the same key lookup, but Requery first refreshes Rs5 so that rows
            ' saved elsewhere are seen before the search.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , ADODB.SearchDirectionEnum.adSearchForward, 1)
            ' If no row is found, the method ends with the form unchanged.
            If Rs5.EOF Then GoTo 36300
            ' CODE groups rows; every loop below works on the contiguous block of rows that share
            ' this CODE.
            ExpTableStru.MFA = Rs5.Fields("CODE").Value
            ' PAIDMRK holds how the group was last paid, J or S, and OSORM is compared with it to
            ' detect a change of mode.
            SOMP = Trim(Rs5.Fields("PAIDMRK").Value)
            ' NOSAME becomes Y only for two mismatches: stored J with OSORM 2, or stored S with
            ' OSORM 1. Any other combination, including a blank PAIDMRK, gives N.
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
                    ' Per the stored mark, the prompts say that J means several documents were
                    ' paid together and S means they were paid one by one, and that switching
                    ' zeroes the amounts already entered.
                    MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                End If
                If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                    MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                End If
                ' YesNo limits the answer to two buttons; MsgBoxRight right-aligns the text.
                STYLE = MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                If MSGREPLY = MsgBoxResult.Yes Then
                    ' Requery and then Seek on the CODE index put the cursor on the group's first
                    ' row. Because the index orders rows by CODE, the loop can stop at the first
                    ' row with a different CODE or at EOF.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Not Rs5.EOF() Then
                        Do While True
                            If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                                ' On every row of the group this clears the paid amount, both
                                ' cheque amounts, the send mark and the paid-mode mark, and saves
                                ' each row before moving on.
                                Rs5.Fields("PPAIDAMT").Value = 0 : Rs5.Fields("SENDMRK").Value = "" : Rs5.Fields("PAIDMRK").Value = ""
                                Rs5.Fields("CHKAMT").Value = 0 : Rs5.Fields("CHKAM2").Value = 0
                                Rs5.Update()
                                Rs5.MoveNext()
                                If Rs5.EOF Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                    ' After the clear the group has no stored mode, so processing continues as if
                    ' the modes matched.
                    NOSAME = "N"
                Else
                    ' Declining keeps NOSAME at Y, which leads to the final Else: List2 gets focus
                    ' back and nothing more is loaded.
                    NOSAME = "Y"
                End If
            End If
            ' Reached when the modes agree or the user accepted the reset.
            If NOSAME = "N" Then
                MSG = "你是否要將這張付款明細印出來 !!"
                STYLE = MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                ' Yes sets CHOS1 to "*" on every row of the group and No clears it, so the whole
                ' CODE group is selected or deselected together.
                If MSGREPLY = MsgBoxResult.Yes Then
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Not Rs5.EOF() Then
                        Do While True
                            If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                                Rs5.Fields("CHOS1").Value = "*" : Rs5.Update()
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
                    If Not Rs5.EOF() Then
                        Do While True
                            If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                                Rs5.Fields("CHOS1").Value = "" : Rs5.Update()
                                Rs5.MoveNext()
                                If Rs5.EOF Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                End If
                ' Seek to the group's first row again, because the marking loops left the cursor
                ' past it.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA)
                ' TBEPAY accumulates the amount still owed and starts at zero for each selection.
                TBEPAY = 0
                ' SORM 2 treats only the group's first row as one document; any other SORM totals
                ' the whole group.
                If Trim(SORM) = "2" Then
                    ' ACFA, PKPI and PKBT take this row's CODE, PINUMBER and PKNO and stay in form
                    ' state for later use.
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        ' The O-prefixed copies keep the cheque values as loaded, separate from
                        ' what the user may then edit in the boxes; a null gives an empty string,
                        ' or 0 for amounts.
                        Text10.Text = Rs5.Fields("CHKNBR").Value : OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text10.Text = "" : OCHKN = ""
                    End If
                    ' Limits are 14 characters for a cheque number, 10 for an amount, 12 for a
                    ' bank, 14 for an account and 15 for the invoice number; they also set the box
                    ' widths below.
                    Text10.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                        Text11.Text = Rs5.Fields("CHKAMT").Value : OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text11.Text = "" : OCHKA = 0
                    End If
                    Text11.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                        Text12.Text = Rs5.Fields("CHKBNK").Value : OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text12.Text = ""
                        OCHKB = ""
                    End If
                    Text12.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                        Text13.Text = Rs5.Fields("CHKACNT").Value : OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text13.Text = ""
                        OCHKC = ""
                    End If
                    Text13.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                        Text14.Text = Rs5.Fields("CHKNB2").Value : OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text14.Text = ""
                        OCHKN2 = ""
                    End If
                    Text14.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                        Text15.Text = Rs5.Fields("CHKAM2").Value : OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text15.Text = "" : OCHKA2 = 0
                    End If
                    Text15.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                        Text16.Text = Rs5.Fields("CHKBN2").Value : OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text16.Text = ""
                        OCHKB2 = ""
                    End If
                    Text16.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                        Text17.Text = Rs5.Fields("CHKACN2").Value : OCHKC2 = Rs5.Fields("CHKACN2").Value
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
                    ' Each amount becomes a display string. A null or zero shows as "0.0" and is
                    ' written back as 0, so the arithmetic after Update never meets DBNull;
                    ' "###,###,##0.0" shows 1234567.8 as "1,234,567.8".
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
                    If Not IsDBNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                        ' The discount percent uses "#0.0#" plus a percent sign, e.g. 5 shows
                        ' "5.0%" and 2.25 shows "2.25%"; a zero or null discount shows nothing.
                        MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                    Else
                        MDNT = "" : Rs5.Fields("DSCNT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                        MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                    Else
                        MDNTA = Format(0, "###,###,##0.0") : Rs5.Fields("PDCNTAMT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("ADVREST").Value) AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                        MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                    Else
                        MADVR = Format(0, "###,###,##0.0") : Rs5.Fields("ADVREST").Value = 0
                    End If
                    ' The remark text for the two deductions and two subsidies later becomes the
                    ' caption of their summary rows; a null becomes empty.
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
                        MINAA = Format(0, "###,###,##0.0") : Rs5.Fields("OTINA").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("OTINB").Value) AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                        MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                    Else
                        MINAB = Format(0, "###,###,##0.0") : Rs5.Fields("OTINB").Value = 0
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
                        MOUAA = Format(0, "###,###,##0.0") : Rs5.Fields("OTOUTA").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("OTOUTB").Value) AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                        MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                    Else
                        MOUAB = Format(0, "###,###,##0.0") : Rs5.Fields("OTOUTB").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                        MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                    Else
                        MINVNEA = Format(0, "###,###,##0.0") : Rs5.Fields("UNNETAMT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                        MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                    Else
                        MINVTXA = Format(0, "###,###,##0.0") : Rs5.Fields("UNTAXAMT").Value = 0
                    End If
                    ' A null or zero invoice percentage defaults to 100, both on screen and in the
                    ' row.
                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0") : Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' ADVUSED gets no display string but is still defaulted to 0 because it enters
                    ' the payable formula below.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0
                    ' Saves the defaulted values to the row before they are read back for the
                    ' calculation.
                    Rs5.Update()
                    ' TXJN Y or y means tax is paid separately, so UNTAXAMT is left out of the
                    ' sum; otherwise it is added in.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then   ' 應稅與免稅分開付
                        ' MBEPAY = shipped - discount - advance left - advance used - two
                        ' deductions + two subsidies. Example: 10000 - 500 - 1000 - 0 - 200 - 0 +
                        ' 100 + 0 = 8400, and with tax of 475 added in the other branch it is
                        ' 8875. BRDPAY is the same sum without the two advance terms, 9400 here.
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' A negative result, e.g. when advances exceed the shipment, is clamped to 0
                    ' before the paid amount is subtracted.
                    If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0
                    ' The paid amount is subtracted after the clamp, so TBEPAY can still go
                    ' negative; e.g. 8400 - 3000 = 5400, shown as "5,400.0".
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else
                    ' Several documents paid together: the cheque boxes come from the group's
                    ' first row, while every amount below is a sum over the group.
                    If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                        Text10.Text = Rs5.Fields("CHKNBR").Value : OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        Text10.Text = "" : OCHKN = ""
                    End If
                    Text10.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                        Text11.Text = Rs5.Fields("CHKAMT").Value : OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        Text11.Text = "" : OCHKA = 0
                    End If
                    Text11.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                        Text12.Text = Rs5.Fields("CHKBNK").Value : OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        Text12.Text = ""
                        OCHKB = ""
                    End If
                    Text12.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                        Text13.Text = Rs5.Fields("CHKACNT").Value : OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        Text13.Text = ""
                        OCHKC = ""
                    End If
                    Text13.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                        Text14.Text = Rs5.Fields("CHKNB2").Value : OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        Text14.Text = ""
                        OCHKN2 = ""
                    End If
                    Text14.MaxLength = 14
                    If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                        Text15.Text = Rs5.Fields("CHKAM2").Value : OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        Text15.Text = "" : OCHKA2 = 0
                    End If
                    Text15.MaxLength = 10
                    If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                        Text16.Text = Rs5.Fields("CHKBN2").Value : OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        Text16.Text = ""
                        OCHKB2 = ""
                    End If
                    Text16.MaxLength = 12
                    If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                        Text17.Text = Rs5.Fields("CHKACN2").Value : OCHKC2 = Rs5.Fields("CHKACN2").Value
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

                    ' All running totals start at zero and EUNIP is blank, because no single
                    ' invoice percentage applies to a whole group.
                    NPSHA = 0 : NPPAY = 0 : NDNT = 0 : NDNTA = 0 : NPPAY = 0 : NADVR = 0
                    NINAA = 0 : NINAB = 0 : NOUAA = 0 : NOUAB = 0 : NINVNEA = 0 : NINVTXA = 0
                    TBEPAY = 0 : GBEPAY = 0
                    EUNIP = ""
                    ' Requery and Seek again so the summing loop starts from fresh data at the
                    ' group's first row.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA)
                    If Not Rs5.EOF() Then
                        ' OFA keeps the first row's CODE; the loop runs while each row's CODE
                        ' equals it and stops at the first other CODE or at EOF.
                        OFA = Rs5.Fields("CODE").Value
                        Do While True
                            ExpTableStru.MFA = Rs5.Fields("CODE").Value
                            ACFA = ExpTableStru.MFA
                            PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value
                            If ExpTableStru.MFA = OFA Then
                                ' Shipped, paid and discount amounts are summed across the group.
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' Each row's advance is capped at that row's amount before
                                    ' advances, so a surplus advance on one row does not reduce
                                    ' another. Example: a base of 2000 with ADVREST 1500 and
                                    ' ADVUSED 1000 adds 2000, not 2500.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                Else
                                    ' Same cap, but the base includes the tax amount because tax
                                    ' is paid together here.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                End If
                                NINAA = NINAA + Rs5.Fields("OTINA").Value : NINAB = NINAB + Rs5.Fields("OTINB").Value
                                NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value : NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                ' The per-row payable uses the same formulas as the single-row
                                ' path and is clamped at 0 before it is added.
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then ' 應稅與免稅分開付
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                Else
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                                If MBEPAY > 0 Then MBEPAY = MBEPAY Else MBEPAY = 0
                                ' TBEPAY sums payable minus paid across rows, while GBEPAY sums
                                ' payable alone; e.g. rows of 8400 and 3000 with 5000 paid in
                                ' total give TBEPAY 6400 and GBEPAY 11400.
                                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                GBEPAY = GBEPAY + MBEPAY
                                Rs5.MoveNext()
                                If Rs5.EOF Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                        ' Group totals become the same display strings the single-row path fills,
                        ' so the layout code below serves both cases.
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        ' Discount percentages can differ by row, so none is shown; the deduction
                        ' and subsidy captions become generic numbered names.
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
                ' Rows 0 to 8 are inputs for two cheques (number, amount, bank, account) and the
                ' invoice number. Rows 9 to 18 show the calculation as signed terms ending in the
                ' total due.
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
                ' EUNIP is text such as "100.0" in the single-row path and blank for a group, so
                ' the caption reads "+ 應稅 100.0% :" or "+ 應稅 % :".
                Label111.Text = "+ 應稅 " & EUNIP & "% :"
                Label112.Text = "- 預付款: "
                Label113.Text = "- " & MINRA & ": "
                Label114.Text = "- " & MINRB & ": "
                Label115.Text = "+ " & MOURA & ": "
                Label116.Text = "+ " & MOURB & ": "
                Label117.Text = "- 已付貨款: "
                Label118.Text = "= 應付總額: "
                Text10.Width = QuareTecMdl01.ScrRate2 * 125 * Text10.MaxLength
                Text11.Width = QuareTecMdl01.ScrRate2 * 125 * Text11.MaxLength
                Text12.Width = QuareTecMdl01.ScrRate2 * 125 * Text12.MaxLength
                Text13.Width = QuareTecMdl01.ScrRate2 * 125 * Text13.MaxLength
                Text14.Width = QuareTecMdl01.ScrRate2 * 125 * Text14.MaxLength
                Text15.Width = QuareTecMdl01.ScrRate2 * 125 * Text15.MaxLength
                Text16.Width = QuareTecMdl01.ScrRate2 * 125 * Text16.MaxLength
                Text17.Width = QuareTecMdl01.ScrRate2 * 125 * Text17.MaxLength
                Text18.Width = QuareTecMdl01.ScrRate2 * 125 * Text18.MaxLength
                ' Same row layout as the CAC branch, but for rows 0 to 8, all enabled, each with a
                ' disabled hint box from Text120 to Text128.
                For I = 0 To 8
                    Controls("Label1" & I).Visible = True
                    Controls("Label1" & I).Top = QuareTecMdl01.ScrRate * (300 + I * 300)
                    Controls("Label1" & I).Left = QuareTecMdl01.ScrRate2 * 3700
                    Controls("Label1" & I).Height = QuareTecMdl01.ScrRate * 300
                    Controls("Label1" & I).Width = QuareTecMdl01.ScrRate2 * 1900
                    If I <= 8 Then
                        Controls("Text1" & I).Enabled = True
                        Controls("Text1" & I).Enabled = True
                    Else
                        Controls("Text1" & I).Enabled = False
                    End If
                    Controls("Text1" & I).Visible = True
                    Controls("Text1" & I).Top = Controls("Label1" & I).Top
                    Controls("Text1" & I).Left = Controls("Label1" & I).Left + Controls("Label1" & I).Width
                    Controls("Text1" & I).Height = QuareTecMdl01.ScrRate * 300
                    If I <= 8 Then
                        Controls("Text1" & I + 20).Visible = True
                        Controls("Text1" & I + 20).Top = Controls("Text1" & I).Top
                        Controls("Text1" & I + 20).Left = Controls("Text1" & I).Left + Controls("Text1" & I).Width
                        Controls("Text1" & I + 20).Height = Controls("Text1" & I).Height
                        Controls("Text1" & I + 20).Width = QuareTecMdl01.ScrRate2 * 9600 - Controls("Text1" & I + 20).Left
                        Controls("Text1" & I + 20).Enabled = False
                    Else
                        Controls("Text1" & I).Width = QuareTecMdl01.ScrRate2 * 9600 - Controls("Text1" & I).Left
                    End If
                Next I
                ' The hints give the character limits matching the MaxLength values above;
                ' Text128, beside the invoice number, is left empty.
                Text120.Text = "最多 14 碼"
                Text121.Text = "請輸數字"
                Text122.Text = "12 碼, 中文只能 6 碼"
                Text123.Text = "14 碼, 中文只能 7 碼"
                Text124.Text = "最多 14 碼"
                Text125.Text = "請輸數字"
                Text126.Text = "12 碼, 中文只能 6 碼"
                Text127.Text = "14 碼, 中文只能 7 碼"
                Text128.Text = ""
                ' Text129 and Text130, hint boxes in the CAC layout, are moved below the invoice
                ' row as read-only status boxes: one shows whether tax is paid separately, the
                ' other the payment mode.
                Text129.Visible = True : Text129.Enabled = False
                Text129.Top = Label18.Top + QuareTecMdl01.ScrRate * 350
                Text129.Left = QuareTecMdl01.ScrRate2 * 4400
                Text129.Height = QuareTecMdl01.ScrRate * 300
                Text129.Width = QuareTecMdl01.ScrRate2 * 1500
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    Text129.Text = "應稅分開付"
                Else
                    Text129.Text = "應稅一起付"
                End If
                Text130.Visible = True : Text130.Enabled = False
                Text130.Top = Label18.Top + QuareTecMdl01.ScrRate * 350
                Text130.Left = QuareTecMdl01.ScrRate2 * 7300
                Text130.Height = QuareTecMdl01.ScrRate * 300
                Text130.Width = QuareTecMdl01.ScrRate2 * 1500
                ' A J group, or SORM 1, shows as paid together; anything else shows as paid one by
                ' one.
                If SOMP = "J" Then
                    Text130.Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        Text130.Text = "數單一起付"
                    Else
                        Text130.Text = "一單一單付"
                    End If
                End If
                ' Rows 9 to 18 form two columns, odd J on the left at 3700 × ScrRate2 and even J
                ' on the right at 6600 × ScrRate2. Odd rows use J - 8 and even rows J - 9, so each
                ' pair shares a line; e.g. J = 9 and 10 sit 900 × ScrRate below Label18, and J =
                ' 11 and 12 sit 1500 below it.
                For J = 9 To 18
                    Controls("Label1" & J).Visible = True
                    If J = 9 Or J = 11 Or J = 13 Or J = 15 Or J = 17 Then
                        Controls("Label1" & J).Top = Label18.Top + QuareTecMdl01.ScrRate * 600 + QuareTecMdl01.ScrRate * (J - 8) * 300
                        Controls("Label1" & J).Left = QuareTecMdl01.ScrRate2 * 3700
                        Controls("Label1" & J).Width = QuareTecMdl01.ScrRate2 * 1500
                        Controls("Label1" & J).Height = QuareTecMdl01.ScrRate * 300
                    End If
                    If J = 10 Or J = 12 Or J = 14 Or J = 16 Or J = 18 Then
                        Controls("Label1" & J).Top = Label18.Top + QuareTecMdl01.ScrRate * 600 + QuareTecMdl01.ScrRate * (J - 9) * 300
                        Controls("Label1" & J).Left = QuareTecMdl01.ScrRate2 * 6600
                        Controls("Label1" & J).Width = QuareTecMdl01.ScrRate2 * 1500
                        Controls("Label1" & J).Height = QuareTecMdl01.ScrRate * 300
                    End If
                    ' Summary boxes are read-only, start 1500 × ScrRate2 from their label's left
                    ' edge and are 1350 × ScrRate2 wide.
                    Controls("Text1" & J).Visible = True
                    Controls("Text1" & J).Enabled = False
                    Controls("Text1" & J).Top = Controls("Label1" & J).Top
                    Controls("Text1" & J).Left = Controls("Label1" & J).Left + QuareTecMdl01.ScrRate2 * 1500
                    Controls("Text1" & J).Height = QuareTecMdl01.ScrRate * 300
                    Controls("Text1" & J).Width = QuareTecMdl01.ScrRate2 * 1350
                Next J
                ' Summary values fill boxes 9 to 18 in caption order; Text111 shows the tax amount
                ' beside the taxable-percent caption.
                Text19.Text = MPSHA
                Text110.Text = MDNTA
                Text111.Text = MINVTXA ' 增加
                Text112.Text = MADVR
                Text113.Text = MINAA
                Text114.Text = MINAB
                Text115.Text = MOUAA
                Text116.Text = MOUAB
                Text117.Text = MPPAY
                ' CBEPAY, the total due, goes in the last box.
                Text118.Text = CBEPAY
                ' Focus starts on the first cheque number.
                Text10.Focus()
            Else
                ' Reached only when the user declined the mode switch: nothing is loaded and focus
                ' returns to List2.
                List2.Focus()
                GoTo 36300
            End If
        End If
        ' Normal completion leaves here; label 36300 right after it is the target of the early
        ' exits.
        Exit Sub
36300:
    End Sub
End Class
