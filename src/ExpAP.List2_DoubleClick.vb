' Responds to a double-click on List2 by finding the Rs5 row whose ITMREC is the record number
' held at the same index in the hidden List1, then laying out the Label1 and Text1 control arrays
' from that row. In CAC mode it shows one row's invoicing terms as editable inputs, followed by
' read-only totals. In the other mode it works on the run of rows that share the picked row's
' CODE. It may first zero earlier payments when PAIDMRK and OSORM disagree, then sets or clears
' the CHOS1 print mark, and then loads cheque fields and payable figures from one row when SORM is
' "2" or sums them over the run. Form-level variables such as PiRec, MFA, SOMP, the OCHK values
' and the formatted M strings carry state between these steps. Each walk over the group requeries
' Rs5, sets the CODE index, seeks the first equal row and steps forward.
Imports ADODB

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the record picked in List2. PRTFORM "CAC" shows one record's invoicing terms. Any
    ''' other value shows cheque and bank details with payable totals, after an optional reset of
    ''' earlier payments and a print-mark prompt covering every row with the same CODE.
    ''' </summary>
    Private Sub List2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.DoubleClick
        ' ScrRate scales vertical sizes and ScrRate2 horizontal ones. The 9600 width is also the
        ' right edge that the hint and total boxes stretch to.
        Top = 0 * ScrRate
        ' Zero times either scale is still 0, so the form is placed at position 0,0 whatever
        ' ScrRate2 and ScrRate hold.
        Left = 0 * ScrRate2
        Height = 7200 * ScrRate
        Width = 9600 * ScrRate2
        ' Only List2 is shown. List1 stays hidden and serves as the lookup of record numbers read
        ' below.
        List1.Visible = False : List2.Visible = True
        ' i is reused by every layout loop in both modes.
        Dim i As Integer
        ' ExpTableStru.PRTFORM alone picks the mode. It is compared without Trim, unlike the other
        ' mode flags in this method.
        If ExpTableStru.PRTFORM = "CAC" Then
            ' List1 and List2 are index-parallel. The hidden List1 supplies the record number for
            ' the entry shown in List2.
            List1.SelectedIndex = List2.SelectedIndex
            ' Val reads only the leading number, so "0012 X" gives 12 and the criterion becomes
            ' ITMREC='12'. Text with no leading digits gives 0.
            PiRec = Val(List1.Text)
            ' Requery reruns Rs5's query, so the Find below sees rows saved since the recordset
            ' was opened, including rows written by an earlier double-click.
            Rs5.Requery()
            ' Skip 0 and start 1 (adBookmarkFirst) search the whole recordset from the top. No
            ' match leaves EOF set and nothing is loaded.
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            ' The empty Then branch leaves the form unchanged when no row has this ITMREC.
            If Rs5.EOF Then
            Else
                ' The CAC layout uses Label1 0 to 15. Their captions are the invoicing terms held
                ' in the matching Text1 boxes: invoice percentage or amount, the no-invoice mark,
                ' two deduction names and amounts, two subsidy names and amounts, and then the
                ' computed figures.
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
                ' Labels 11 to 15 caption figures that are only displayed here: shipment amount,
                ' discount, net invoice amount, tax and invoice total.
                Label1(11).Text = "本批出貨金額"
                Label1(12).Text = "折扣及折扣額"
                Label1(13).Text = "應開發票淨額"
                Label1(14).Text = "發票營業稅額"
                Label1(15).Text = "應開發票總額"
                ' A null field shows as an empty box. Each input's hint text sits in the box at
                ' the same index plus 20.
                If Not IsDbNull(Rs5.Fields("UNPCNT").Value) Then
                    ' The field value is assigned straight to Text through implicit conversion, so
                    ' numbers appear in their default string form with no formatting.
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text1(0).Text = ""
                End If
                ' These MaxLength values must agree with MaxLen in the layout loop, which sizes
                ' each box from them.
                Text1(0).MaxLength = 6
                ' Text1(20) holds the hint for box 0. In CAC mode boxes 20 to 30 serve as hints
                ' for rows 0 to 10.
                Text1(20).Text = "請輸數字, 不要輸 % "
                If Not IsDbNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(1).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(1).Text = ""
                End If
                Text1(1).MaxLength = 10
                Text1(21).Text = "請輸數字"
                If Not IsDbNull(Rs5.Fields("TFRMRK").Value) Then
                    Text1(2).Text = Rs5.Fields("TFRMRK").Value
                Else
                    Text1(2).Text = ""
                End If
                ' TFRMRK takes at most two characters. The hint in box 22 asks for N to skip the
                ' invoice and a blank to issue one.
                Text1(2).MaxLength = 2
                Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"
                If Not IsDbNull(Rs5.Fields("INARMK").Value) Then
                    Text1(3).Text = Rs5.Fields("INARMK").Value
                Else
                    Text1(3).Text = ""
                End If
                Text1(3).MaxLength = 10
                ' The hints for the name boxes 3, 5, 7 and 9 allow 10 English or 5 Chinese
                ' characters, matching their MaxLength of 10.
                Text1(23).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDbNull(Rs5.Fields("OTINA").Value) Then
                    Text1(4).Text = Rs5.Fields("OTINA").Value
                Else
                    Text1(4).Text = ""
                End If
                Text1(4).MaxLength = 10
                Text1(24).Text = "請輸數字"
                If Not IsDbNull(Rs5.Fields("INBRMK").Value) Then
                    Text1(5).Text = Rs5.Fields("INBRMK").Value
                Else
                    Text1(5).Text = ""
                End If
                Text1(5).MaxLength = 10
                Text1(25).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDbNull(Rs5.Fields("OTINB").Value) Then
                    Text1(6).Text = Rs5.Fields("OTINB").Value
                Else
                    Text1(6).Text = ""
                End If
                Text1(6).MaxLength = 10
                Text1(26).Text = "請輸數字"
                If Not IsDbNull(Rs5.Fields("OUTARMK").Value) Then
                    Text1(7).Text = Rs5.Fields("OUTARMK").Value
                Else
                    Text1(7).Text = ""
                End If
                Text1(7).MaxLength = 10
                Text1(27).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDbNull(Rs5.Fields("OTOUTA").Value) Then
                    Text1(8).Text = Rs5.Fields("OTOUTA").Value
                Else
                    Text1(8).Text = ""
                End If
                Text1(8).MaxLength = 10
                Text1(28).Text = "請輸數字"
                If Not IsDbNull(Rs5.Fields("OUTBRMK").Value) Then
                    Text1(9).Text = Rs5.Fields("OUTBRMK").Value
                Else
                    Text1(9).Text = ""
                End If
                Text1(9).MaxLength = 10
                Text1(29).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDbNull(Rs5.Fields("OTOUTB").Value) Then
                    Text1(10).Text = Rs5.Fields("OTOUTB").Value
                Else
                    Text1(10).Text = ""
                End If
                Text1(10).MaxLength = 10
                Text1(30).Text = "請輸數字"
                ' PSHAMT and the fields after it go only into boxes 11 to 15, which the layout
                ' loop disables, so the user can see them but not type into them.
                If Not IsDbNull(Rs5.Fields("PSHAMT").Value) Then
                    Text1(11).Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text1(11).Text = ""
                End If
                ' Both values must be present, or the discount shows empty. It is shown as "rate
                ' =  amount".
                If Not IsDbNull(Rs5.Fields("DSCNT").Value) And Not IsDbNull(Rs5.Fields("PDCNTAMT").Value) Then
                    ' Example: DSCNT 5 and PDCNTAMT 500 show as "5  =  500".
                    Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text1(12).Text = ""
                End If
                ' UNNETAMT appears twice: editable in box 1 and read-only in box 13.
                If Not IsDbNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(13).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(13).Text = ""
                End If
                If Not IsDbNull(Rs5.Fields("UNTAXAMT").Value) Then
                    Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
                Else
                    Text1(14).Text = ""
                End If
                If Not IsDbNull(Rs5.Fields("UNINVAMT").Value) Then
                    Text1(15).Text = Rs5.Fields("UNINVAMT").Value
                Else
                    Text1(15).Text = ""
                End If
                ' Boxes 0 to 10 are editable, each followed by its read-only hint filling the row
                ' to the right edge. Boxes 11 to 15 are read-only totals stretched to the edge, so
                ' MaxLen 0 never sets a width.
                For i = 0 To 15
                    ' Each index from 0 to 15 matches exactly one of these tests, so MaxLen is
                    ' always set for the current row before it is used below.
                    If i = 1 Or i = 3 Or i = 4 Or i = 5 Or i = 6 Or i = 7 Or i = 8 Or i = 9 Or i = 10 Then
                        MaxLen = 10
                    End If
                    If i = 0 Then
                        MaxLen = 6
                    End If
                    If i = 2 Then MaxLen = 2
                    If i = 11 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Then MaxLen = 0
                    ' With AutoSize off, each label keeps the fixed 1900-unit width set below, so
                    ' every text box in the column starts at the same left edge.
                    Label1(i).AutoSize = False
                    Label1(i).Visible = True
                    ' Rows are 300 units apart from 300, so row 15 sits at 4800 before scaling.
                    Label1(i).Top = ScrRate * (300 + i * 300)
                    Label1(i).Left = 3700 * ScrRate2
                    Label1(i).Height = 300 * ScrRate
                    Label1(i).Width = 1900 * ScrRate2
                    ' Only the term inputs 0 to 10 are enabled. The totals stay disabled.
                    If i <= 10 Then
                        Text1(i).Enabled = True
                    Else
                        Text1(i).Enabled = False
                    End If
                    Text1(i).Visible = True
                    ' Each box shares its label's top, so label and box line up in one 300-unit
                    ' row.
                    Text1(i).Top = Label1(i).Top
                    ' Each box starts where its label ends: 3700 + 1900 = 5600 before scaling by
                    ' ScrRate2.
                    Text1(i).Left = Label1(i).Left + Label1(i).Width
                    Text1(i).Height = 300 * ScrRate
                    If i <= 10 Then
                        ' Width grows with the allowed length, e.g. MaxLen 10 gives 186 * ScrRate2
                        ' and MaxLen 6 gives 111.6 * ScrRate2.
                        Text1(i).Width = ScrRate2 * 12 * 1.55 * MaxLen
                        Text1(i + 20).Visible = True
                        Text1(i + 20).Top = Text1(i).Top
                        ' Each hint follows its input directly. With MaxLen 10 the hint starts at
                        ' 5600 + 186 = 5786, and its width up to the 9600 edge is 3814, all times
                        ' ScrRate2.
                        Text1(i + 20).Left = Text1(i).Left + Text1(i).Width
                        Text1(i + 20).Height = Text1(i).Height
                        Text1(i + 20).Width = 9600 * ScrRate2 - Text1(i + 20).Left
                        Text1(i + 20).Enabled = False
                    Else
                        ' Totals span from 5600 to 9600, a width of 4000 times ScrRate2.
                        Text1(i).Width = 9600 * ScrRate2 - Text1(i).Left
                    End If
                Next
                ' Focus goes to the first input, the percentage box.
                Text1(0).Focus()
            End If
        Else
            ' The payment mode finds its row the same way as CAC mode: the parallel index, Val of
            ' List1.Text, Requery, then Find from the first row.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            ' No match means no prompt, no change to Rs5 and no change to the form.
            If Rs5.EOF Then
            Else
                ' MFA holds this record's CODE. All later reset, marking and totalling act on
                ' every row sharing it.
                MFA = Rs5.Fields("CODE").Value
                ' SOMP is the trimmed PAIDMRK. A null becomes the empty string, so it never
                ' matches "J" or "S".
                SOMP = If(IsDbNull(Rs5.Fields("PAIDMRK").Value), "", Trim(Rs5.Fields("PAIDMRK").Value))
                ' NOSAME becomes "Y" only when the stored PAIDMRK disagrees with the payment style
                ' in OSORM: "J" with "2", or "S" with "1". Every other combination, including an
                ' empty mark, goes straight on.
                If SOMP = "J" And Trim(OSORM) = "2" Then
                    NOSAME = "Y"
                Else
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        NOSAME = "Y"
                    Else
                        NOSAME = "N"
                    End If
                End If
                ' Only the two mismatch cases reach this prompt. MSG is set by the same two tests,
                ' so it always holds one of the two messages when shown.
                If NOSAME = "Y" Then
                    If SOMP = "J" And Trim(OSORM) = "2" Then
                        MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! " &
                              "要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! " &
                              "要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    ' MsgBoxRight right-aligns the message text, and YesNo limits the reply to Yes
                    ' or No. STYLE and MSGREPLY are reused for the print prompt below.
                    STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                    MSGREPLY = MsgBox(MSG, STYLE)
                    ' Yes zeroes PPAIDAMT, CHKAMT and CHKAM2 and clears SENDMRK and PAIDMRK on
                    ' every row of this CODE, then continues as "N". No leaves NOSAME "Y", so
                    ' nothing is loaded and focus returns to List2.
                    If MSGREPLY = MsgBoxResult.Yes Then
                        ' Rs5 is refreshed before its index is set for Seek, so the reset walks
                        ' current data.
                        Rs5.Requery()
                        ' Index and Seek need a recordset opened with index support. adSeekFirstEQ
                        ' lands on the first row with this CODE. The loops below depend on rows
                        ' with equal CODE being adjacent in index order. When no row matches, EOF
                        ' is set and the block is skipped.
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            ' Do While True has no test of its own. Each pass exits at EOF after
                            ' MoveNext or on the first CODE mismatch.
                            Do While True
                                If Rs5.Fields("CODE").Value = MFA Then
                                    ' These five assignments are the reset the prompt announces.
                                    ' The amounts become 0, not null, and the marks become empty
                                    ' strings.
                                    Rs5.Fields("PPAIDAMT").Value = 0
                                    Rs5.Fields("SENDMRK").Value = ""
                                    Rs5.Fields("PAIDMRK").Value = ""
                                    Rs5.Fields("CHKAMT").Value = 0
                                    Rs5.Fields("CHKAM2").Value = 0
                                    ' Each row is saved before MoveNext so every row of the group
                                    ' is written, not only the last one.
                                    Rs5.Update()
                                    ' When MoveNext reaches EOF the loop stops, so no field is
                                    ' read past the end.
                                    Rs5.MoveNext()
                                    If Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                        ' After the reset the method goes on to the print prompt as if the styles
                        ' had agreed. Clearing SOMP also means the "J" test for box 30 no longer
                        ' applies, and SORM decides that indicator.
                        NOSAME = "N"
                        SOMP = ""
                    Else
                        ' Declining keeps NOSAME "Y", which skips all the loading below.
                        NOSAME = "Y"
                    End If

                End If
                ' Yes marks every row of the group with CHOS1 "*". No clears CHOS1, so a mark left
                ' from an earlier run is removed.
                If NOSAME = "N" Then
                    ' The print-mark prompt appears whenever NOSAME is "N", whether the styles
                    ' agreed from the start or the reset was accepted.
                    MSG = "你是否要將這張付款明細印出來 !!"
                    STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                    MSGREPLY = MsgBox(MSG, STYLE)
                    If MSGREPLY = MsgBoxResult.Yes Then
                        ' Each walk over the group repeats the same pattern: Requery, set Index to
                        ' CODE, Seek the first equal row, then step forward until CODE changes or
                        ' EOF.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        ' If no row with this CODE exists any more, EOF is set and no mark is
                        ' written.
                        If Not Rs5.EOF Then
                            Do While True
                                If Rs5.Fields("CODE").Value = MFA Then
                                    ' CHOS1 "*" is written row by row, with an Update before each
                                    ' MoveNext.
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
                        ' Answering No walks the same group and writes an empty CHOS1 to each row.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            Do While True
                                If Rs5.Fields("CODE").Value = MFA Then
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
                    ' Requery discards the cursor position left by the marking loop. Seek then
                    ' returns to the first row of the group, and the single-order path reads only
                    ' that row.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                    ' TBEPAY starts at 0 in both paths. The single path adds one row, and the
                    ' group path adds each row in the run.
                    TBEPAY = 0
                    ' Nulls in the amount fields are written back as 0, and UNPCNT as 100, before
                    ' the Update below. That lets the payable formulas do arithmetic on this row
                    ' without meeting DBNull.
                    If Trim(SORM) = "2" Then
                        ' ACFA, PKPI and PKBT are taken from the row under the cursor, which is
                        ' the first row the Seek found.
                        ACFA = Rs5.Fields("CODE").Value
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        ' Each cheque field fills an input box and an OCHK variable. Text fields
                        ' default to "" and the amounts OCHKA and OCHKA2 to 0 when null, so the
                        ' OCHK variables keep the values as loaded, separate from what is typed
                        ' later.
                        If Not IsDbNull(Rs5.Fields("CHKNBR").Value) Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else : Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        ' The MaxLength values for boxes 0 to 8 (14, 10, 12, 14, 14, 10, 12, 14,
                        ' 15) must agree with the MaxLen chosen in the payment layout loop.
                        Text1(0).MaxLength = 14
                        If Not IsDbNull(Rs5.Fields("CHKAMT").Value) Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else : Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If Not IsDbNull(Rs5.Fields("CHKBNK").Value) Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else : Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If Not IsDbNull(Rs5.Fields("CHKACNT").Value) Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else : Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If Not IsDbNull(Rs5.Fields("CHKNB2").Value) Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else : Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If Not IsDbNull(Rs5.Fields("CHKAM2").Value) Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else : Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If Not IsDbNull(Rs5.Fields("CHKBN2").Value) Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else : Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If Not IsDbNull(Rs5.Fields("CHKACN2").Value) Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else : Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        ' UNIVNBR has no OCHK-style copy. Only its text box is filled.
                        If Not IsDbNull(Rs5.Fields("UNIVNBR").Value) Then
                            Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                        Else : Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' AndAlso skips the comparison with 0 when the field is null. Zero and
                        ' null are treated alike: both show "0.0" and both store 0.
                        If Not IsDbNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                            ' "###,###,##0.0" gives one decimal with grouping, e.g. 1234567.89
                            ' becomes "1,234,567.9" and 0 becomes "0.0".
                            MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            MPSHA = Format(0, "###,###,##0.0")
                            Rs5.Fields("PSHAMT").Value = 0
                        End If
                        If Not IsDbNull(Rs5.Fields("PPAIDAMT").Value) AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            MPPAY = Format(0, "###,###,##0.0")
                            Rs5.Fields("PPAIDAMT").Value = 0
                        End If
                        If Not IsDbNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                            ' "#0.0#" keeps one or two decimals, e.g. 5 becomes "5.0%" and 2.25
                            ' becomes "2.25%". Zero or null leaves MDNT empty, so the discount
                            ' label shows no rate.
                            MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                        Else
                            MDNT = ""
                            ' A zero or null DSCNT is stored as 0, yet the label shows no rate.
                            Rs5.Fields("DSCNT").Value = 0
                        End If
                        If Not IsDbNull(Rs5.Fields("PDCNTAMT").Value) AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            MDNTA = Format(0, "###,###,##0.0")
                            Rs5.Fields("PDCNTAMT").Value = 0
                        End If
                        ' MADVR, shown in box 12, is ADVREST alone in this path. The group path
                        ' shows a capped sum of ADVREST and ADVUSED instead.
                        If Not IsDbNull(Rs5.Fields("ADVREST").Value) AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                            MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                        Else
                            MADVR = Format(0, "###,###,##0.0")
                            Rs5.Fields("ADVREST").Value = 0
                        End If
                        ' Remark texts are neither formatted nor written back. A null gives an
                        ' empty name in its label, e.g. "- : " for row 13.
                        If Not IsDbNull(Rs5.Fields("INARMK").Value) Then
                            MINRA = Rs5.Fields("INARMK").Value
                        Else
                            MINRA = ""
                        End If
                        If Not IsDbNull(Rs5.Fields("INBRMK").Value) Then
                            MINRB = Rs5.Fields("INBRMK").Value
                        Else
                            MINRB = ""
                        End If
                        If Not IsDbNull(Rs5.Fields("OTINA").Value) AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                            MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            MINAA = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTINA").Value = 0
                        End If
                        If Not IsDbNull(Rs5.Fields("OTINB").Value) AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                            MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            MINAB = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTINB").Value = 0
                        End If
                        If Not IsDbNull(Rs5.Fields("OUTARMK").Value) Then
                            MOURA = Rs5.Fields("OUTARMK").Value
                        Else
                            MOURA = ""
                        End If
                        If Not IsDbNull(Rs5.Fields("OUTBRMK").Value) Then
                            MOURB = Rs5.Fields("OUTBRMK").Value
                        Else
                            MOURB = ""
                        End If
                        If Not IsDbNull(Rs5.Fields("OTOUTA").Value) AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                            MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            MOUAA = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTOUTA").Value = 0
                        End If
                        If Not IsDbNull(Rs5.Fields("OTOUTB").Value) AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                            MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                        Else
                            MOUAB = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTOUTB").Value = 0
                        End If
                        If Not IsDbNull(Rs5.Fields("UNNETAMT").Value) AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                            MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            MINVNEA = Format(0, "###,###,##0.0")
                            Rs5.Fields("UNNETAMT").Value = 0
                        End If
                        ' MINVTXA fills box 11, beside the tax label.
                        If Not IsDbNull(Rs5.Fields("UNTAXAMT").Value) AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            MINVTXA = Format(0, "###,###,##0.0")
                            Rs5.Fields("UNTAXAMT").Value = 0
                        End If
                        ' A zero or null UNPCNT is treated as 100. It is stored as 100, and the
                        ' tax label reads "+ 應稅 100.0% :".
                        If Not IsDbNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                            EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                        Else
                            EUNIP = Format(100, "###,###,##0.0")
                            Rs5.Fields("UNPCNT").Value = 100
                        End If
                        ' ADVUSED and PAIDAMT only get a null-to-0 default. ADVUSED enters the
                        ' payable formulas below.
                        If IsDbNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
                        If IsDbNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0
                        Rs5.Update()
                        ' With TXJN "Y" or "y" the tax is left out of the payable, matching the
                        ' "應稅分開付" indicator shown below. Example: PSHAMT 10,000, PDCNTAMT 500,
                        ' UNTAXAMT 475, ADVREST 1,000, ADVUSED 0, OTINA 200, OTOUTA 100, others 0.
                        ' MBEPAY is then 8,400 here and 8,875 in the other branch. BRDPAY omits
                        ' advances and gives 9,400 or 9,875.
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value -
                                      Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                            BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                        Else
                            MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value -
                                      Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                            BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                        End If
                        ' Only the per-row amount is floored at zero. Subtracting PPAIDAMT
                        ' afterwards can still make TBEPAY negative, e.g. MBEPAY 0 with 300
                        ' already paid gives -300.
                        If MBEPAY > 0 Then
                            MBEPAY = MBEPAY
                        Else
                            MBEPAY = 0
                        End If
                        TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                        ' CBEPAY is the text shown in box 18 as the total payable.
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    Else
                        ' Multi-order path: amounts for every row of this CODE are summed below,
                        ' while the cheque fields come from the first row only.
                        If Not IsDbNull(Rs5.Fields("CHKNBR").Value) Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else : Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        Text1(0).MaxLength = 14
                        If Not IsDbNull(Rs5.Fields("CHKAMT").Value) Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else : Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If Not IsDbNull(Rs5.Fields("CHKBNK").Value) Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else : Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If Not IsDbNull(Rs5.Fields("CHKACNT").Value) Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else : Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If Not IsDbNull(Rs5.Fields("CHKNB2").Value) Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else : Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If Not IsDbNull(Rs5.Fields("CHKAM2").Value) Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else : Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If Not IsDbNull(Rs5.Fields("CHKBN2").Value) Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else : Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If Not IsDbNull(Rs5.Fields("CHKACN2").Value) Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else : Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        If Not IsDbNull(Rs5.Fields("UNIVNBR").Value) Then
                            Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                        Else : Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' Each N variable is the running sum behind one displayed amount, reset
                        ' before the group is walked.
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
                        ' EUNIP stays empty in this path, so the tax label reads "+ 應稅 % :" with
                        ' no rate.
                        EUNIP = ""

                        ' A fresh Requery and Seek put the cursor on the first row of the group
                        ' before summing starts.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        ' When the Seek finds no row, none of the M strings or CBEPAY is set in
                        ' this path, so the boxes below show whatever those variables already
                        ' held.
                        If Not Rs5.EOF Then
                            ' OFA fixes the CODE of the group being summed. MFA is overwritten on
                            ' each pass.
                            OFA = Rs5.Fields("CODE").Value
                            Do While True
                                ' When the loop stops on a mismatch, MFA afterwards holds the CODE
                                ' of the first row past the group. When it stops at EOF, MFA holds
                                ' the group's own CODE.
                                MFA = Rs5.Fields("CODE").Value
                                ACFA = MFA
                                ' PKPI and PKBT, like ACFA, are read before the CODE test. After a
                                ' mismatch exit they hold the values of the first row past the
                                ' group, and after an EOF exit those of the group's last row.
                                PKPI = Rs5.Fields("PINUMBER").Value
                                PKBT = Rs5.Fields("PKNO").Value
                                ' MFA is reloaded from each row before this test, so the loop ends
                                ' at the first row whose CODE differs from OFA, the CODE where the
                                ' Seek landed. Totals therefore cover only the contiguous run of
                                ' rows sharing that CODE under the "CODE" index.
                                If MFA = OFA Then
                                    ' ZeroNullAmounts is called on each row before any of its
                                    ' fields is added to the sums.
                                    ZeroNullAmounts()
                                    NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                    NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                    NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                    ' TXJN decides whether UNTAXAMT counts in the gross amount
                                    ' against which the advance is capped. It is the same switch
                                    ' as in the payable formulas.
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        ' The advance counted per row is capped at that row's
                                        ' gross amount. With a gross of 9,400 and ADVREST +
                                        ' ADVUSED of 12,000, only 9,400 is added to NADVR. With
                                        ' advances of 3,000, all 3,000 is added.
                                        If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <=
                                            (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value +
                                             Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value) Then
                                            NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                        Else
                                            NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value +
                                            Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        End If
                                    Else
                                        ' Tax-included variant: with PSHAMT 10,000, PDCNTAMT 500,
                                        ' UNTAXAMT 475 and no other items, the cap is 9,975, so
                                        ' advances of 12,000 add only 9,975.
                                        If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <=
                                            (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value +
                                             Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value) Then
                                            NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                        Else
                                            NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value +
                                            Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        End If
                                    End If
                                    ' Deductions and subsidies are summed as stored, without any
                                    ' cap.
                                    NINAA = NINAA + Rs5.Fields("OTINA").Value
                                    NINAB = NINAB + Rs5.Fields("OTINB").Value
                                    NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                    NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                    ' NINVNEA and NINVTXA sum the net and tax invoice amounts.
                                    ' NINVTXA becomes MINVTXA and is shown in box 11.
                                    NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                    NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                    ' The per-row payable uses the same formulas and zero floor as
                                    ' the single-order path, so a row whose advances exceed its
                                    ' amount adds 0 rather than a negative figure.
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value -
                                                  Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                        BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                    Else
                                        MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value -
                                                  Rs5.Fields("ADVREST").Value -
                                                  Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                        BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                    End If
                                    If MBEPAY > 0 Then
                                        MBEPAY = MBEPAY
                                    Else
                                        MBEPAY = 0
                                    End If
                                    ' TBEPAY accumulates what is still owed after earlier
                                    ' payments. GBEPAY accumulates the gross payable before them.
                                    ' Only TBEPAY is shown.
                                    TBEPAY = (TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value)
                                    GBEPAY = GBEPAY + MBEPAY
                                    ' The next pass reads the new row's CODE before testing it
                                    ' against OFA.
                                    Rs5.MoveNext()
                                    If Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                            ' The remark labels are replaced by generic names because each row of
                            ' the group can carry its own remark text.
                            MPSHA = Format(NPSHA, "###,###,##0.0")
                            MPPAY = Format(NPPAY, "###,###,##0.0")
                            ' MDNT is cleared in this path, so the discount label reads "- 折扣:"
                            ' with no rate.
                            MDNT = ""
                            MDNTA = Format(NDNTA, "###,###,##0.0")
                            ' In this path MADVR is the capped advance total built in the loop.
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
                            ' CBEPAY carries TBEPAY, the amount still owed after earlier payments.
                            CBEPAY = Format(TBEPAY, "###,###,##0.0")
                        End If
                    End If
                    ' Labels 0 to 8 caption the editable cheque, bank and invoice-number boxes.
                    ' Labels 9 to 18 caption the read-only breakdown that ends in the payable
                    ' total.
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
                    ' The captions embed values prepared above: MDNT as the discount rate, EUNIP
                    ' as the tax percentage, and MINRA, MINRB, MOURA and MOURB as the deduction
                    ' and subsidy names.
                    Label1(10).Text = "- 折扣: " & MDNT & " "
                    Label1(11).Text = "+ 應稅 " & EUNIP & "% :"
                    Label1(12).Text = "- 預付款: "
                    Label1(13).Text = "- " & MINRA & ": "
                    Label1(14).Text = "- " & MINRB & ": "
                    Label1(15).Text = "+ " & MOURA & ": "
                    Label1(16).Text = "+ " & MOURB & ": "
                    Label1(17).Text = "- 已付貨款: "
                    Label1(18).Text = "= 應付總額: "
                    ' Each index from 0 to 8 matches exactly one MaxLen test, giving the same
                    ' lengths as the MaxLength set on boxes 0 to 8 in both paths.
                    For i = 0 To 8
                        If i = 0 Or i = 3 Or i = 4 Or i = 7 Then
                            MaxLen = 14
                        End If
                        If i = 1 Or i = 5 Then
                            MaxLen = 10
                        End If
                        If i = 8 Then
                            MaxLen = 15
                        End If
                        If i = 2 Or i = 6 Then
                            MaxLen = 12
                        End If
                        Label1(i).Visible = True
                        Label1(i).Top = ScrRate * (300 + i * 300)
                        Label1(i).Left = 3700 * ScrRate2
                        Label1(i).Height = 300 * ScrRate
                        Label1(i).Width = 1900 * ScrRate2
                        If i <= 8 Then
                            Text1(i).Enabled = True
                        Else
                            Text1(i).Enabled = False
                        End If
                        Text1(i).Visible = True
                        Text1(i).Top = Label1(i).Top
                        Text1(i).Left = Label1(i).Left + Label1(i).Width
                        Text1(i).Height = 300 * ScrRate
                        If i <= 8 Then
                            ' MaxLen 14 gives 260.4 * ScrRate2 and MaxLen 15 gives 279 * ScrRate2.
                            Text1(i).Width = ScrRate2 * 12 * 1.55 * MaxLen
                            ' Each payment row gets a disabled hint box at i + 20, so boxes 20 to
                            ' 28 are laid out here.
                            Text1(i + 20).Visible = True
                            Text1(i + 20).Top = Text1(i).Top
                            Text1(i + 20).Left = Text1(i).Left + Text1(i).Width
                            Text1(i + 20).Height = Text1(i).Height
                            ' Example: MaxLen 14 puts the hint at 5600 + 260.4 = 5860.4, leaving a
                            ' width of 3739.6, all times ScrRate2.
                            Text1(i + 20).Width = 9600 * ScrRate2 - Text1(i + 20).Left
                            Text1(i + 20).Enabled = False
                        Else
                            Text1(i).Width = 9600 * ScrRate2 - Text1(i).Left
                        End If
                    Next
                    ' The hints restate the lengths set by MaxLength. Bank and account boxes take
                    ' 12 and 14 characters, or 6 and 7 Chinese characters.
                    Text1(20).Text = "最多 14 碼"
                    Text1(21).Text = "請輸數字"
                    Text1(22).Text = "12 碼, 中文只能 6 碼"
                    Text1(23).Text = "14 碼, 中文只能 7 碼"
                    Text1(24).Text = "最多 14 碼"
                    Text1(25).Text = "請輸數字"
                    Text1(26).Text = "12 碼, 中文只能 6 碼"
                    Text1(27).Text = "14 碼, 中文只能 7 碼"
                    ' Box 28 is the hint slot for row 8 and is left blank.
                    Text1(28).Text = ""
                    ' Boxes 29 and 30 are not touched by the hint loop above. They are moved here
                    ' under row 8 and become read-only mode indicators.
                    Text1(29).Visible = True
                    ' The indicator boxes are disabled, so they only display text.
                    Text1(29).Enabled = False
                    ' Both indicators sit 350 below row 8. That places them between row 8 and the
                    ' first breakdown row, which is 900 below.
                    Text1(29).Top = Label1(8).Top + 350 * ScrRate
                    Text1(29).Left = 4400 * ScrRate2
                    Text1(29).Height = 300 * ScrRate
                    Text1(29).Width = 1500 * ScrRate2
                    ' TXJN is trimmed and compared with both "Y" and "y", the same test that chose
                    ' the payable formulas.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        Text1(29).Text = "應稅分開付"
                    Else
                        Text1(29).Text = "應稅一起付"
                    End If
                    Text1(30).Visible = True
                    Text1(30).Enabled = False
                    Text1(30).Top = Label1(8).Top + 350 * ScrRate
                    Text1(30).Left = 7300 * ScrRate2
                    Text1(30).Height = 300 * ScrRate
                    Text1(30).Width = 1500 * ScrRate2
                    ' A stored PAIDMRK of "J" always shows "數單一起付", whatever SORM holds.
                    If SOMP = "J" Then
                        Text1(30).Text = "數單一起付"
                    Else
                        ' Here SORM "1" shows the group label, and any other value shows the
                        ' single-order label.
                        If Trim(SORM) = "1" Then
                            Text1(30).Text = "數單一起付"
                        Else
                            Text1(30).Text = "一單一單付"
                        End If
                    End If

                    ' Rows 9 to 18 form two columns. Odd indexes go at 3700 and even ones at 6600,
                    ' and each odd-even pair shares a row, e.g. 9 and 10 both sit 900 below row 8.
                    For i = 9 To 18
                        Label1(i).Visible = True
                        If i = 9 Or i = 11 Or i = 13 Or i = 15 Or i = 17 Then
                            ' Example: row 8 sits at 2700, so labels 9 and 10 land at 2700 + 600 +
                            ' 300 = 3600, and labels 17 and 18 at 2700 + 600 + 2700 = 6000, all
                            ' times ScrRate.
                            Label1(i).Top = Label1(8).Top + 600 * ScrRate + ScrRate * (i - 8) * 300
                            Label1(i).Left = 3700 * ScrRate2
                            Label1(i).Width = 1500 * ScrRate2
                            Label1(i).Height = 300 * ScrRate
                        End If
                        If i = 10 Or i = 12 Or i = 14 Or i = 16 Or i = 18 Then
                            Label1(i).Top = Label1(8).Top + 600 * ScrRate + ScrRate * (i - 9) * 300
                            Label1(i).Left = 6600 * ScrRate2
                            Label1(i).Width = 1500 * ScrRate2
                            Label1(i).Height = 300 * ScrRate
                        End If
                        Text1(i).Visible = True
                        ' All breakdown boxes are disabled, including 9 and 10, which CAC mode
                        ' leaves enabled.
                        Text1(i).Enabled = False
                        Text1(i).Top = Label1(i).Top
                        ' Each value box starts 1500 past its label and is 1350 wide. The left
                        ' column's boxes span 5200 to 6550, just short of the right column's
                        ' labels at 6600, and the right column's boxes end at 9450.
                        Text1(i).Left = Label1(i).Left + ScrRate2 * 1500
                        Text1(i).Height = 300 * ScrRate
                        Text1(i).Width = 1350 * ScrRate2
                    Next
                    ' Box 11 shows the summed or single tax amount, MINVTXA, beside the "+ 應稅"
                    ' label.
                    Text1(9).Text = MPSHA
                    ' Boxes 9 to 18 follow the label order: shipment amount, discount amount, tax,
                    ' advance, two deductions, two subsidies, amount already paid and total
                    ' payable.
                    Text1(10).Text = MDNTA
                    Text1(11).Text = MINVTXA
                    Text1(12).Text = MADVR
                    Text1(13).Text = MINAA
                    Text1(14).Text = MINAB
                    Text1(15).Text = MOUAA
                    Text1(16).Text = MOUAB
                    Text1(17).Text = MPPAY
                    ' Box 18 can show a negative figure when earlier payments exceed the payable,
                    ' e.g. "-300.0".
                    Text1(18).Text = CBEPAY
                    ' Focus goes to the first cheque-number box.
                    Text1(0).Focus()
                Else
                    ' Reached only when the payment-style change was declined, so the user can
                    ' pick another entry.
                    List2.Focus()
                End If
            End If
        End If
    End Sub
End Class
