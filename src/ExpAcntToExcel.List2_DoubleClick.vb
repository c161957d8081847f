' Handles a double-click on List2 by finding the chosen item's record in ProSinMdl01.Rs5 and
' loading it into ExpModule1's Label1 and Text1 control arrays. List1 runs parallel to List2 and
' supplies the ITMREC key for the clicked row. When PRTFORM is "CAC" the screen shows invoice
' settings and amounts for that one record. Otherwise it becomes a payment screen: it may first
' reset the payment marks of every row sharing the record's CODE, then asks whether to flag those
' rows for printing in CHOS1, then totals the amount due for one row or for the whole CODE group.
' Results are also left in variables not declared in this method, such as MBEPAY, BRDPAY, TBEPAY,
' GBEPAY and the OCHK* values.
Imports ADODB
Imports JRO
Partial Public Class ExpAcntToExcel
    Inherits Form

    Private Sub List2_DoubleClick(sender As Object, e As EventArgs) Handles List2.DoubleClick

        ' The form is moved to the top-left corner and sized to 7200 by 9600 units. Vertical
        ' values are multiplied by ScrRate and horizontal ones by ScrRate2, the same scaling used
        ' for every ExpModule1 control placed below.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * (7200)
        Me.Width = ScrRate2 * (9600)
        ' Only List2 is shown. List1 stays hidden but is still read as a lookup list whose entry
        ' at the same index carries the record key.
        List1.Visible = False : List2.Visible = True
        Dim P As Integer
        ' "CAC" selects the invoice screen. Any other PRTFORM value selects the payment screen in
        ' the Else part.
        If PRTFORM = "CAC" Then

            ' List1 and List2 must keep the same item order. The clicked List2 index is copied to
            ' List1, and Val reads the leading number of List1's text, so an entry like "1025 abc"
            ' yields PiRec 1025.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery refreshes the recordset before searching, so rows saved since it was opened
            ' are seen. Find with start 1 (adBookmarkFirst) searches from the first record and
            ' compares the key as quoted text, e.g. ITMREC='1025'.
            ProSinMdl01.Rs5.Requery()
            ProSinMdl01.Rs5.Find("ITMREC='" & PiRec & "'", , , 1)
            ' If there is no match, the cursor is left at EOF and nothing more happens in this
            ' branch. ExpModule1 keeps whatever it showed before.
            If ProSinMdl01.Rs5.EOF Then

            Else
                ' Rows 0 to 16 become the invoice screen: invoice percentage or invoice amount,
                ' invoice number, two deduction name/amount pairs and two subsidy name/amount
                ' pairs. These are followed by the shipment, discount, net, tax and total amounts
                ' and the invoice number again.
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
                ' Each editable field follows one pattern. A DBNull column shows as an empty box,
                ' a MaxLength is set, and the hint box at index plus 20 gets the input note; here
                ' the note says "digits only, do not type %".
                If IsDBNull(ProSinMdl01.Rs5.Fields("UNPCNT").Value) Then
                    ExpModule1.Text1(0).Text = ""
                Else
                    ExpModule1.Text1(0).Text = ProSinMdl01.Rs5.Fields("UNPCNT").Value
                End If
                ' The percentage box takes at most 6 characters.
                ExpModule1.Text1(0).MaxLength = 6
                ExpModule1.Text1(20).Text = "請輸數字, 不要輸 % "
                If IsDBNull(ProSinMdl01.Rs5.Fields("UNNETAMT").Value) Then
                    ExpModule1.Text1(1).Text = ""
                Else
                    ExpModule1.Text1(1).Text = ProSinMdl01.Rs5.Fields("UNNETAMT").Value
                End If
                ExpModule1.Text1(1).MaxLength = 10
                ExpModule1.Text1(21).Text = "請輸數字"
                ' Box 2 is filled from TFRMRK with MaxLength 2. Its hint tells the user to enter N
                ' when no invoice is wanted and to leave it blank otherwise.
                If IsDBNull(ProSinMdl01.Rs5.Fields("TFRMRK").Value) Then
                    ExpModule1.Text1(2).Text = ""
                Else
                    ExpModule1.Text1(2).Text = ProSinMdl01.Rs5.Fields("TFRMRK").Value
                End If
                ExpModule1.Text1(2).MaxLength = 2
                ExpModule1.Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"
                ' Deduction and subsidy names allow 10 characters. Their hint says 10 English
                ' characters or only 5 Chinese ones fit.
                If IsDBNull(ProSinMdl01.Rs5.Fields("INARMK").Value) Then
                    ExpModule1.Text1(3).Text = ""
                Else
                    ExpModule1.Text1(3).Text = ProSinMdl01.Rs5.Fields("INARMK").Value
                End If
                ExpModule1.Text1(3).MaxLength = 10
                ExpModule1.Text1(23).Text = "英文可輸10字, 中文只能 5 字"
                ' Deduction and subsidy amounts also allow 10 characters, and their hint asks for
                ' digits.
                If IsDBNull(ProSinMdl01.Rs5.Fields("OTINA").Value) Then
                    ExpModule1.Text1(4).Text = ""
                Else
                    ExpModule1.Text1(4).Text = ProSinMdl01.Rs5.Fields("OTINA").Value
                End If
                ExpModule1.Text1(4).MaxLength = 10
                ExpModule1.Text1(24).Text = "請輸數字"
                If IsDBNull(ProSinMdl01.Rs5.Fields("INBRMK").Value) Then
                    ExpModule1.Text1(5).Text = ""
                Else
                    ExpModule1.Text1(5).Text = ProSinMdl01.Rs5.Fields("INBRMK").Value
                End If
                ExpModule1.Text1(5).MaxLength = 10
                ExpModule1.Text1(25).Text = "英文可輸10字, 中文只能 5 字"
                If IsDBNull(ProSinMdl01.Rs5.Fields("OTINB").Value) Then
                    ExpModule1.Text1(6).Text = ""
                Else
                    ExpModule1.Text1(6).Text = ProSinMdl01.Rs5.Fields("OTINB").Value
                End If
                ExpModule1.Text1(6).MaxLength = 10
                ExpModule1.Text1(26).Text = "請輸數字"
                If IsDBNull(ProSinMdl01.Rs5.Fields("OUTARMK").Value) Then
                    ExpModule1.Text1(7).Text = ""
                Else
                    ExpModule1.Text1(7).Text = ProSinMdl01.Rs5.Fields("OUTARMK").Value
                End If
                ExpModule1.Text1(7).MaxLength = 10
                ExpModule1.Text1(27).Text = "英文可輸10字, 中文只能 5 字"
                If IsDBNull(ProSinMdl01.Rs5.Fields("OTOUTA").Value) Then
                    ExpModule1.Text1(8).Text = ""
                Else
                    ExpModule1.Text1(8).Text = ProSinMdl01.Rs5.Fields("OTOUTA").Value
                End If
                ExpModule1.Text1(8).MaxLength = 10
                ExpModule1.Text1(28).Text = "請輸數字"
                If IsDBNull(ProSinMdl01.Rs5.Fields("OUTBRMK").Value) Then
                    ExpModule1.Text1(9).Text = ""
                Else
                    ExpModule1.Text1(9).Text = ProSinMdl01.Rs5.Fields("OUTBRMK").Value
                End If
                ExpModule1.Text1(9).MaxLength = 10
                ExpModule1.Text1(29).Text = "英文可輸10字, 中文只能 5 字"
                If IsDBNull(ProSinMdl01.Rs5.Fields("OTOUTB").Value) Then
                    ExpModule1.Text1(10).Text = ""
                Else
                    ExpModule1.Text1(10).Text = ProSinMdl01.Rs5.Fields("OTOUTB").Value
                End If
                ExpModule1.Text1(10).MaxLength = 10
                ExpModule1.Text1(30).Text = "請輸數字"
                ' Boxes 11 to 15 are computed amounts with no MaxLength set here. The loop below
                ' disables them, so they only display values.
                If IsDBNull(ProSinMdl01.Rs5.Fields("PSHAMT").Value) Then
                    ExpModule1.Text1(11).Text = ""
                Else
                    ExpModule1.Text1(11).Text = ProSinMdl01.Rs5.Fields("PSHAMT").Value
                End If
                ' The discount box needs both DSCNT and PDCNTAMT. If either is DBNull the box is
                ' left empty; otherwise it reads rate then amount, like "5  =  500".
                If IsDBNull(ProSinMdl01.Rs5.Fields("DSCNT").Value) Or
                    IsDBNull(ProSinMdl01.Rs5.Fields("PDCNTAMT").Value) Then
                    ExpModule1.Text1(12).Text = ""
                Else
                    ExpModule1.Text1(12).Text = ProSinMdl01.Rs5.Fields("DSCNT").Value & "  =  " &
                       ProSinMdl01.Rs5.Fields("PDCNTAMT").Value
                End If
                ' Box 13 repeats UNNETAMT, the same value loaded into box 1.
                If IsDBNull(ProSinMdl01.Rs5.Fields("UNNETAMT").Value) Then
                    ExpModule1.Text1(13).Text = ""
                Else
                    ExpModule1.Text1(13).Text = ProSinMdl01.Rs5.Fields("UNNETAMT").Value
                End If
                If IsDBNull(ProSinMdl01.Rs5.Fields("UNTAXAMT").Value) Then
                    ExpModule1.Text1(14).Text = ""
                Else
                    ExpModule1.Text1(14).Text = ProSinMdl01.Rs5.Fields("UNTAXAMT").Value
                End If

                If IsDBNull(ProSinMdl01.Rs5.Fields("UNINVAMT").Value) Then
                    ExpModule1.Text1(15).Text = ""
                Else
                    ExpModule1.Text1(15).Text = ProSinMdl01.Rs5.Fields("UNINVAMT").Value
                End If
                If IsDBNull(ProSinMdl01.Rs5.Fields("UNINVNBR").Value) Then
                    ExpModule1.Text1(16).Text = ""
                Else
                    ExpModule1.Text1(16).Text = ProSinMdl01.Rs5.Fields("UNINVNBR").Value
                End If
                ' The invoice number in row 16 allows 15 characters.
                ExpModule1.Text1(16).MaxLength = 15

                ' Rows 0 to 16 are stacked one under another with row P's top at ScrRate*(300 +
                ' 300*P), so row 0 sits at 300 and row 16 at 5100. Each label starts at 3700 and
                ' is 1900 wide. Each text box starts at 5600 and stretches to 9600, a width of
                ' 4000 before scaling.
                For P = 0 To 16
                    ' MaxLen repeats the per-row MaxLength values (6, 10 or 2) and is 0 for the
                    ' read-only amounts. Row 16 matches no test, so MaxLen keeps the 0 left from
                    ' row 15.
                    If P = 1 Or P = 3 Or P = 4 Or P = 5 Or P = 6 Or P = 7 Or P = 8 Or P = 9 Or P = 10 Then MaxLen = 10
                    If P = 0 Then MaxLen = 6
                    If P = 2 Then MaxLen = 2
                    If P = 11 Or P = 12 Or P = 13 Or P = 14 Or P = 15 Then MaxLen = 0

                    ExpModule1.Label1(P).Visible = True
                    ExpModule1.Label1(P).Top = ScrRate * (300 + P * (300))
                    ExpModule1.Label1(P).Left = ScrRate2 * 3700
                    ExpModule1.Label1(P).Height = ScrRate * 300
                    ExpModule1.Label1(P).Width = ScrRate2 * 1900
                    ' Rows 0 to 10 and the invoice number row 16 stay editable. Rows 11 to 15 are
                    ' disabled.
                    If P <= 10 Or P = 16 Then ExpModule1.Text1(P).Enabled = True Else ExpModule1.Text1(P).Enabled = False
                    ExpModule1.Text1(P).Visible = True
                    ExpModule1.Text1(P).Top = ExpModule1.Label1(P).Top
                    ExpModule1.Text1(P).Left = ExpModule1.Label1(P).Left + ExpModule1.Label1(P).Width
                    ExpModule1.Text1(P).Height = ScrRate * 300
                    ExpModule1.Text1(P).Width = ScrRate2 * 9600 - ExpModule1.Text1(P).Left

                Next
                ExpModule1.Text1(0).Focus()
            End If
        Else

            ' The payment branch repeats the same List1 lookup and Find on ITMREC. An unmatched
            ' key again leaves the screen untouched.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ProSinMdl01.Rs5.Requery()
            ProSinMdl01.Rs5.Find("ITMREC='" & PiRec & "'", , , 1)
            If ProSinMdl01.Rs5.EOF Then

            Else
                ' MFA keeps the record's CODE, which groups the rows later reached with Seek. SOMP
                ' keeps the trimmed PAIDMRK mark stored on the record.
                MFA = ProSinMdl01.Rs5.Fields("CODE").Value
                SOMP = Trim((ProSinMdl01.Rs5.Fields("PAIDMRK").Value))
                ' NOSAME becomes "Y" when the stored mark and OSORM disagree on the payment mode:
                ' mark J with OSORM "2", or mark S with OSORM "1". Going by the prompts, J means
                ' several orders were paid together and S one order at a time. Any other pairing,
                ' including an empty mark, gives "N".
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
                    ' The prompt asks whether to switch payment mode and warns that the payment
                    ' amounts already entered will first be reset to 0.
                    If SOMP = "J" And Trim(OSORM) = "2" Then MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    ' vbYesNo shows Yes and No buttons and vbMsgBoxRight right-aligns the text.
                    ' Only a Yes reply (vbYes) triggers the reset.
                    STYLE = vbYesNo + vbMsgBoxRight
                    MSGREPLY = MsgBox(MSG, STYLE) ' 顯示訊息。
                    If MSGREPLY = vbYes Then    ' 若按下 [是(Y)], 傳回 vbYes。      
                        ProSinMdl01.Rs5.Requery()
                        ' Seek needs an index, so Index is set to CODE first. Option 1
                        ' (adSeekFirstEQ) puts the cursor on the first row whose CODE equals MFA,
                        ' or leaves it at EOF when there is none.
                        ProSinMdl01.Rs5.Index = "CODE"
                        ProSinMdl01.Rs5.Seek(MFA, 1)
                        If ProSinMdl01.Rs5.EOF Then

                        Else
                            ' The walk relies on the CODE index keeping rows of one CODE together.
                            ' It resets each row, moves on, and stops at the first row with
                            ' another CODE or at EOF; for rows coded A, A, B it updates both A
                            ' rows and stops on B.
                            Do
                                If ProSinMdl01.Rs5.Fields("CODE").Value = MFA Then
                                    ' Zeroing PPAIDAMT, CHKAMT and CHKAM2 and clearing SENDMRK and
                                    ' PAIDMRK undoes the earlier payment entry. Update writes each
                                    ' row before MoveNext leaves it.
                                    ProSinMdl01.Rs5.Fields("PPAIDAMT").Value = 0
                                    ProSinMdl01.Rs5.Fields("SENDMRK").Value = ""
                                    ProSinMdl01.Rs5.Fields("PAIDMRK").Value = ""
                                    ProSinMdl01.Rs5.Fields("CHKAMT").Value = 0
                                    ProSinMdl01.Rs5.Fields("CHKAM2").Value = 0
                                    ProSinMdl01.Rs5.Update()
                                    ProSinMdl01.Rs5.MoveNext()
                                    If ProSinMdl01.Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                        ' After a reset the group has no mode mark, so SOMP is cleared and NOSAME
                        ' is set to "N" to let the print and display steps run. A No reply keeps
                        ' "Y", which skips them and returns focus to List2.
                        SOMP = ""
                        NOSAME = "N"
                    Else
                        NOSAME = "Y"
                    End If
                End If
                If NOSAME = "N" Then
                    ' The print question marks every row of the CODE group using the same
                    ' Seek-and-walk loop as the reset. Yes writes "*" into CHOS1.
                    MSG = "你是否要將這張付款明細印出來 !!"
                    STYLE = vbYesNo + vbMsgBoxRight
                    MSGREPLY = MsgBox(MSG, STYLE) ' 顯示訊息。
                    If MSGREPLY = vbYes Then    ' 若按下 [是(Y)], 傳回 vbYes。      
                        ProSinMdl01.Rs5.Requery()
                        ProSinMdl01.Rs5.Index = "CODE"
                        ProSinMdl01.Rs5.Seek(MFA, 1)
                        If ProSinMdl01.Rs5.EOF Then

                        Else
                            Do
                                If ProSinMdl01.Rs5.Fields("CODE").Value = MFA Then
                                    ProSinMdl01.Rs5.Fields("CHOS1").Value = "*"
                                    ProSinMdl01.Rs5.Update()
                                    ProSinMdl01.Rs5.MoveNext()
                                    If ProSinMdl01.Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                    Else
                        ' A No reply clears CHOS1 on every row of the group, so a "*" left by an
                        ' earlier Yes does not remain.
                        ProSinMdl01.Rs5.Requery()
                        ProSinMdl01.Rs5.Index = "CODE"
                        ProSinMdl01.Rs5.Seek(MFA, 1)
                        If ProSinMdl01.Rs5.EOF Then

                        Else
                            Do
                                If ProSinMdl01.Rs5.Fields("CODE").Value = MFA Then
                                    ProSinMdl01.Rs5.Fields("CHOS1").Value = ""
                                    ProSinMdl01.Rs5.Update()
                                    ProSinMdl01.Rs5.MoveNext()
                                    If ProSinMdl01.Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                    End If
                    ' The recordset is requeried and put back on the first row of the CODE group,
                    ' because the marking loops leave the cursor past the group. TBEPAY starts at
                    ' 0 for both payment views.
                    ProSinMdl01.Rs5.Requery()
                    ProSinMdl01.Rs5.Index = "CODE"
                    ProSinMdl01.Rs5.Seek(MFA, 1)
                    TBEPAY = 0
                    ' SORM "2" shows only the row Seek lands on, which is the first row with that
                    ' CODE in index order. Any other value sums every row of the group. SORM is a
                    ' different variable from the OSORM compared above.
                    If Trim(SORM) = "2" Then
                        ' ACFA, PKPI and PKBT keep the row's CODE, PINUMBER and PKNO.
                        ACFA = ProSinMdl01.Rs5.Fields("CODE").Value
                        PKPI = ProSinMdl01.Rs5.Fields("PINUMBER").Value
                        PKBT = ProSinMdl01.Rs5.Fields("PKNO").Value
                        ' Boxes 0 to 7 hold two sets of check number, amount, bank and account.
                        ' Each loaded value is also copied to an OCHK* variable, with "" for text
                        ' and 0 for amounts when the column is DBNull.
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKNBR").Value) Then
                            ExpModule1.Text1(0).Text = ProSinMdl01.Rs5.Fields("CHKNBR").Value
                            OCHKN = ProSinMdl01.Rs5.Fields("CHKNBR").Value
                        Else
                            ExpModule1.Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        ' Check and account numbers allow 14 characters, amounts 10 and bank names
                        ' 12. These lengths later set the box widths.
                        ExpModule1.Text1(0).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKAMT").Value) Then
                            ExpModule1.Text1(1).Text = ProSinMdl01.Rs5.Fields("CHKAMT").Value
                            OCHKA = ProSinMdl01.Rs5.Fields("CHKAMT").Value
                        Else
                            ExpModule1.Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        ExpModule1.Text1(1).MaxLength = 10
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKBNK").Value) Then
                            ExpModule1.Text1(2).Text = ProSinMdl01.Rs5.Fields("CHKBNK").Value
                            OCHKB = ProSinMdl01.Rs5.Fields("CHKBNK").Value
                        Else
                            ExpModule1.Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        ExpModule1.Text1(2).MaxLength = 12
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKACNT").Value) Then
                            ExpModule1.Text1(3).Text = ProSinMdl01.Rs5.Fields("CHKACNT").Value
                            OCHKC = ProSinMdl01.Rs5.Fields("CHKACNT").Value
                        Else
                            ExpModule1.Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        ExpModule1.Text1(3).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKNB2").Value) Then
                            ExpModule1.Text1(4).Text = ProSinMdl01.Rs5.Fields("CHKNB2").Value
                            OCHKN2 = ProSinMdl01.Rs5.Fields("CHKNB2").Value
                        Else
                            ExpModule1.Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        ExpModule1.Text1(4).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKAM2").Value) Then
                            ExpModule1.Text1(5).Text = ProSinMdl01.Rs5.Fields("CHKAM2").Value
                            OCHKA2 = ProSinMdl01.Rs5.Fields("CHKAM2").Value
                        Else
                            ExpModule1.Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        ExpModule1.Text1(5).MaxLength = 10
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKBN2").Value) Then
                            ExpModule1.Text1(6).Text = ProSinMdl01.Rs5.Fields("CHKBN2").Value
                            OCHKB2 = ProSinMdl01.Rs5.Fields("CHKBN2").Value
                        Else
                            ExpModule1.Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        ExpModule1.Text1(6).MaxLength = 12
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKACN2").Value) Then
                            ExpModule1.Text1(7).Text = ProSinMdl01.Rs5.Fields("CHKACN2").Value
                            OCHKC2 = ProSinMdl01.Rs5.Fields("CHKACN2").Value
                        Else
                            ExpModule1.Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        ExpModule1.Text1(7).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("UNINVNBR").Value) Then
                            ExpModule1.Text1(8).Text = ProSinMdl01.Rs5.Fields("UNINVNBR").Value
                        Else
                            ExpModule1.Text1(8).Text = ""
                        End If
                        ExpModule1.Text1(8).MaxLength = 15
                        ' For each amount, a DBNull or zero value displays as "0.0" and the column
                        ' is written back as 0, so these columns hold numbers for the sums below.
                        ' A value like 1234567.89 displays as "1,234,567.9".
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("PSHAMT").Value) AndAlso
                            ProSinMdl01.Rs5.Fields("PSHAMT").Value <> 0 Then
                            MPSHA = Format(ProSinMdl01.Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            MPSHA = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("PSHAMT").Value = 0
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("PPAIDAMT").Value) AndAlso
                            ProSinMdl01.Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MPPAY = Format(ProSinMdl01.Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            MPPAY = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("PPAIDAMT").Value = 0
                        End If
                        ' The discount rate is formatted with "#0.0#" plus a percent sign, so 7.5
                        ' shows as "7.5%" and 12 as "12.0%". A zero or DBNull rate leaves MDNT
                        ' empty, so the discount label shows no rate.
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("DSCNT").Value) AndAlso
                            ProSinMdl01.Rs5.Fields("DSCNT").Value <> 0 Then
                            MDNT = Format(ProSinMdl01.Rs5.Fields("DSCNT").Value, "#0.0#") + "%"
                        Else
                            MDNT = ""
                            ProSinMdl01.Rs5.Fields("DSCNT").Value = 0
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("PDCNTAMT").Value) AndAlso
                            ProSinMdl01.Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            MDNTA = Format(ProSinMdl01.Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            MDNTA = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("PDCNTAMT").Value = 0
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("ADVREST").Value) AndAlso
                            ProSinMdl01.Rs5.Fields("ADVREST").Value <> 0 Then
                            MADVR = Format(ProSinMdl01.Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                        Else
                            MADVR = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("ADVREST").Value = 0
                        End If
                        ' The names in INARMK, INBRMK, OUTARMK and OUTBRMK become the labels of
                        ' the deduction and subsidy rows, or are empty when DBNull.
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("INARMK").Value) Then
                            MINRA = ProSinMdl01.Rs5.Fields("INARMK").Value
                        Else
                            MINRA = ""
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("INBRMK").Value) Then
                            MINRB = ProSinMdl01.Rs5.Fields("INBRMK").Value
                        Else
                            MINRB = ""
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("OTINA").Value) AndAlso
                             ProSinMdl01.Rs5.Fields("OTINA").Value <> 0 Then
                            MINAA = Format(ProSinMdl01.Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            MINAA = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("OTINA").Value = 0
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("OTINB").Value) AndAlso
                             ProSinMdl01.Rs5.Fields("OTINB").Value <> 0 Then
                            MINAB = Format(ProSinMdl01.Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            MINAB = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("OTINB").Value = 0
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("OUTARMK").Value) Then
                            MOURA = ProSinMdl01.Rs5.Fields("OUTARMK").Value
                        Else
                            MOURA = ""
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("OUTBRMK").Value) Then
                            MOURB = ProSinMdl01.Rs5.Fields("OUTBRMK").Value
                        Else
                            MOURB = ""
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("OTOUTA").Value) AndAlso
                             ProSinMdl01.Rs5.Fields("OTOUTA").Value <> 0 Then
                            MOUAA = Format(ProSinMdl01.Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            MOUAA = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("OTOUTA").Value = 0
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("OTOUTB").Value) AndAlso
                             ProSinMdl01.Rs5.Fields("OTOUTB").Value <> 0 Then
                            MOUAB = Format(ProSinMdl01.Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                        Else
                            MOUAB = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("OTOUTB").Value = 0
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("UNNETAMT").Value) AndAlso
                             ProSinMdl01.Rs5.Fields("UNNETAMT").Value <> 0 Then
                            MINVNEA = Format(ProSinMdl01.Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            MINVNEA = Format(0, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("UNNETAMT").Value = 0
                        End If
                        ' UNTAXAMT is only formatted. Unlike the other amounts here, a DBNull
                        ' value is not written back as 0.
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("UNTAXAMT").Value) AndAlso
                             ProSinMdl01.Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            MINVTXA = Format(ProSinMdl01.Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            MINVTXA = Format(0, "###,###,##0.0")
                        End If
                        ' A missing or zero UNPCNT is treated as 100: the tax label shows "100.0"
                        ' and the column is set to 100.
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("UNPCNT").Value) AndAlso
                             ProSinMdl01.Rs5.Fields("UNPCNT").Value <> 0 Then
                            EUNIP = Format(ProSinMdl01.Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                        Else
                            EUNIP = Format(100, "###,###,##0.0")
                            ProSinMdl01.Rs5.Fields("UNPCNT").Value = 100
                        End If
                        If IsDBNull(ProSinMdl01.Rs5.Fields("ADVUSED").Value) Then ProSinMdl01.Rs5.Fields("ADVUSED").Value = 0
                        If IsDBNull(ProSinMdl01.Rs5.Fields("PAIDAMT").Value) Then ProSinMdl01.Rs5.Fields("PAIDAMT").Value = 0
                        ' One Update saves all the 0 and 100 defaults written above before the
                        ' formulas read them.
                        ProSinMdl01.Rs5.Update()
                        ' TXJN "Y" or "y" means tax is paid separately (see the note in box 29),
                        ' so UNTAXAMT is left out of the amount due; any other value adds it.
                        ' MBEPAY subtracts both advances and BRDPAY does not. Example: PSHAMT
                        ' 10000, PDCNTAMT 500, UNTAXAMT 475, ADVREST 2000, OTINA 100, OTOUTA 50,
                        ' others 0. With "Y" this gives MBEPAY 7450 and BRDPAY 9450; otherwise
                        ' 7925 and 9925.
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            MBEPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value -
                                      ProSinMdl01.Rs5.Fields("ADVREST").Value - ProSinMdl01.Rs5.Fields("ADVUSED").Value -
                                      ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                      ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)

                            BRDPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value -
                                      ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                      ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)

                        Else
                            MBEPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value +
                                      ProSinMdl01.Rs5.Fields("UNTAXAMT").Value -
                                      ProSinMdl01.Rs5.Fields("ADVREST").Value - ProSinMdl01.Rs5.Fields("ADVUSED").Value -
                                      ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                      ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)

                            BRDPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value +
                                      ProSinMdl01.Rs5.Fields("UNTAXAMT").Value -
                                      ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                      ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)
                        End If
                        ' A negative amount due is clamped to 0, so a record whose advances exceed
                        ' its shipment shows nothing due rather than a credit.
                        If MBEPAY > 0 Then
                            MBEPAY = MBEPAY
                        Else
                            MBEPAY = 0
                        End If
                        ' The amount already paid is subtracted after the clamp and the result is
                        ' not clamped. MBEPAY 7450 with PPAIDAMT 8000 gives TBEPAY -550, shown as
                        ' "-550.0".
                        TBEPAY = (TBEPAY + MBEPAY) - ProSinMdl01.Rs5.Fields("PPAIDAMT").Value
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")

                    Else
                        ' The several-together view loads check data from the row Seek positioned
                        ' on, in the same way as the one-by-one view.
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKNBR").Value) Then
                            ExpModule1.Text1(0).Text = ProSinMdl01.Rs5.Fields("CHKNBR").Value
                            OCHKN = ProSinMdl01.Rs5.Fields("CHKNBR").Value
                        Else
                            ExpModule1.Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        ExpModule1.Text1(0).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKAMT").Value) Then
                            ExpModule1.Text1(1).Text = ProSinMdl01.Rs5.Fields("CHKAMT").Value
                            OCHKA = ProSinMdl01.Rs5.Fields("CHKAMT").Value
                        Else
                            ExpModule1.Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        ExpModule1.Text1(1).MaxLength = 10
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKBNK").Value) Then
                            ExpModule1.Text1(2).Text = ProSinMdl01.Rs5.Fields("CHKBNK").Value
                            OCHKB = ProSinMdl01.Rs5.Fields("CHKBNK").Value
                        Else
                            ExpModule1.Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        ExpModule1.Text1(2).MaxLength = 12
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKACNT").Value) Then
                            ExpModule1.Text1(3).Text = ProSinMdl01.Rs5.Fields("CHKACNT").Value
                            OCHKC = ProSinMdl01.Rs5.Fields("CHKACNT").Value
                        Else
                            ExpModule1.Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        ExpModule1.Text1(3).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKNB2").Value) Then
                            ExpModule1.Text1(4).Text = ProSinMdl01.Rs5.Fields("CHKNB2").Value
                            OCHKN2 = ProSinMdl01.Rs5.Fields("CHKNB2").Value
                        Else
                            ExpModule1.Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        ExpModule1.Text1(4).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKAM2").Value) Then
                            ExpModule1.Text1(5).Text = ProSinMdl01.Rs5.Fields("CHKAM2").Value
                            OCHKA2 = ProSinMdl01.Rs5.Fields("CHKAM2").Value
                        Else
                            ExpModule1.Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        ExpModule1.Text1(5).MaxLength = 10
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKBN2").Value) Then
                            ExpModule1.Text1(6).Text = ProSinMdl01.Rs5.Fields("CHKBN2").Value
                            OCHKB2 = ProSinMdl01.Rs5.Fields("CHKBN2").Value
                        Else
                            ExpModule1.Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        ExpModule1.Text1(6).MaxLength = 12
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("CHKACN2").Value) Then
                            ExpModule1.Text1(7).Text = ProSinMdl01.Rs5.Fields("CHKACN2").Value
                            OCHKC2 = ProSinMdl01.Rs5.Fields("CHKACN2").Value
                        Else
                            ExpModule1.Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        ExpModule1.Text1(7).MaxLength = 14
                        If Not IsDBNull(ProSinMdl01.Rs5.Fields("UNINVNBR").Value) Then
                            ExpModule1.Text1(8).Text = ProSinMdl01.Rs5.Fields("UNINVNBR").Value
                        Else
                            ExpModule1.Text1(8).Text = ""
                        End If
                        ExpModule1.Text1(8).MaxLength = 15
                        ' All accumulators start at 0 before the walk. EUNIP is emptied, so the
                        ' tax label in the combined view shows no percentage.
                        NPSHA = 0 : NPPAY = 0 : NDNT = 0 : NDNTA = 0 : NPPAY = 0 : NADVR = 0
                        NINAA = 0 : NINAB = 0 : NOUAA = 0 : NOUAB = 0 : NINVNEA = 0 : NINVTXA = 0
                        TBEPAY = 0 : GBEPAY = 0
                        EUNIP = ""
                        ' The search is repeated so the walk starts at the first row of the CODE
                        ' group. OFA holds that CODE, and the loop stops at the first row that
                        ' differs or at EOF.
                        ProSinMdl01.Rs5.Requery()
                        ProSinMdl01.Rs5.Index = "CODE"
                        ProSinMdl01.Rs5.Seek(MFA, 1)
                        If ProSinMdl01.Rs5.EOF Then

                        Else
                            OFA = ProSinMdl01.Rs5.Fields("CODE").Value
                            Do
                                ' MFA, ACFA, PKPI and PKBT are overwritten on every pass, so after
                                ' the loop they hold the last row of the group.
                                MFA = ProSinMdl01.Rs5.Fields("CODE").Value
                                ACFA = MFA
                                PKPI = ProSinMdl01.Rs5.Fields("PINUMBER").Value
                                PKBT = ProSinMdl01.Rs5.Fields("PKNO").Value
                                If MFA = OFA Then
                                    ' As in the one-by-one branch, empty amount fields are first
                                    ' set to 0 and saved, so the sums below read numbers.
                                    For Each FN As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
                                        If IsDBNull(ProSinMdl01.Rs5.Fields(FN).Value) Then ProSinMdl01.Rs5.Fields(FN).Value = 0
                                    Next
                                    ProSinMdl01.Rs5.Update()
                                    ' Shipment, paid and discount amounts are summed across the
                                    ' group without any clamping.
                                    NPSHA = NPSHA + ProSinMdl01.Rs5.Fields("PSHAMT").Value
                                    NPPAY = NPPAY + ProSinMdl01.Rs5.Fields("PPAIDAMT").Value
                                    NDNTA = NDNTA + ProSinMdl01.Rs5.Fields("PDCNTAMT").Value
                                    ' NADVR adds each row's advances (ADVREST + ADVUSED), capped
                                    ' at that row's amount before advances, which is the same
                                    ' expression as BRDPAY. Example with "Y": a row payable 9450
                                    ' with advances 10000 adds 9450; with advances 2000 it adds
                                    ' 2000.
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        If ProSinMdl01.Rs5.Fields("ADVREST").Value + ProSinMdl01.Rs5.Fields("ADVUSED").Value <=
                                           ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value -
                                           ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                           ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value Then
                                            NADVR = NADVR + ProSinMdl01.Rs5.Fields("ADVREST").Value + ProSinMdl01.Rs5.Fields("ADVUSED").Value
                                        Else
                                            NADVR = NADVR + ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value -
                                           ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                           ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value
                                        End If
                                    Else
                                        If ProSinMdl01.Rs5.Fields("ADVREST").Value + ProSinMdl01.Rs5.Fields("ADVUSED").Value <=
                                            ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value +
                                            ProSinMdl01.Rs5.Fields("UNTAXAMT").Value -
                                           ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                           ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value Then
                                            NADVR = NADVR + ProSinMdl01.Rs5.Fields("ADVREST").Value + ProSinMdl01.Rs5.Fields("ADVUSED").Value
                                        Else
                                            NADVR = NADVR + ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value +
                                                ProSinMdl01.Rs5.Fields("UNTAXAMT").Value -
                                                ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                                ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value
                                        End If
                                    End If
                                    ' The deduction, subsidy, net invoice and tax amounts are
                                    ' summed row by row for the summary.
                                    NINAA = NINAA + ProSinMdl01.Rs5.Fields("OTINA").Value
                                    NINAB = NINAB + ProSinMdl01.Rs5.Fields("OTINB").Value
                                    NOUAA = NOUAA + ProSinMdl01.Rs5.Fields("OTOUTA").Value
                                    NOUAB = NOUAB + ProSinMdl01.Rs5.Fields("OTOUTB").Value
                                    NINVNEA = NINVNEA + ProSinMdl01.Rs5.Fields("UNNETAMT").Value
                                    NINVTXA = NINVTXA + ProSinMdl01.Rs5.Fields("UNTAXAMT").Value
                                    ' The per-row MBEPAY and BRDPAY use the same formulas as the
                                    ' one-by-one view. After the loop they hold the last row's
                                    ' values.
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        MBEPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value -
                                                    ProSinMdl01.Rs5.Fields("ADVREST").Value - ProSinMdl01.Rs5.Fields("ADVUSED").Value -
                                                    ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                                    ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)

                                        BRDPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value -
                                                      ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                                      ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)

                                    Else
                                        MBEPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value +
                                                      ProSinMdl01.Rs5.Fields("UNTAXAMT").Value -
                                                      ProSinMdl01.Rs5.Fields("ADVREST").Value - ProSinMdl01.Rs5.Fields("ADVUSED").Value -
                                                      ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                                      ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)
                                        BRDPAY = (ProSinMdl01.Rs5.Fields("PSHAMT").Value - ProSinMdl01.Rs5.Fields("PDCNTAMT").Value +
                                                      ProSinMdl01.Rs5.Fields("UNTAXAMT").Value -
                                                      ProSinMdl01.Rs5.Fields("OTINA").Value - ProSinMdl01.Rs5.Fields("OTINB").Value +
                                                      ProSinMdl01.Rs5.Fields("OTOUTA").Value + ProSinMdl01.Rs5.Fields("OTOUTB").Value)
                                    End If
                                    If MBEPAY > 0 Then
                                        MBEPAY = MBEPAY
                                    Else
                                        MBEPAY = 0
                                    End If
                                    ' TBEPAY sums each row's clamped amount minus its paid amount,
                                    ' while GBEPAY sums the clamped amounts without subtracting
                                    ' payments. Two rows due 7450 and 3000, with 8000 and 0 paid,
                                    ' give TBEPAY 2450 and GBEPAY 10450.
                                    TBEPAY = (TBEPAY + MBEPAY) - ProSinMdl01.Rs5.Fields("PPAIDAMT").Value
                                    GBEPAY = GBEPAY + MBEPAY
                                    ProSinMdl01.Rs5.MoveNext()
                                    If ProSinMdl01.Rs5.EOF Then
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop

                            ' The group totals replace the single-row strings. The discount rate
                            ' is left empty, and the deduction and subsidy rows get the generic
                            ' labels deduction 1/2 and subsidy 1/2.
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
                    ' Both payment views share this layout. Rows 0 to 7 are two check entries
                    ' (number, amount, bank, account) and row 8 is the invoice number. Rows 9 to
                    ' 18 are a read-only summary running from shipment amount through discount,
                    ' tax at EUNIP percent, advances, deductions, subsidies and amount paid to the
                    ' total due.
                    ExpModule1.Label1(0).Text = "票據號碼 1"
                    ExpModule1.Label1(1).Text = "付款金額 1"
                    ExpModule1.Label1(2).Text = "付款銀行 1"
                    ExpModule1.Label1(3).Text = "銀行帳號 1"
                    ExpModule1.Label1(4).Text = "票據號碼 2"
                    ExpModule1.Label1(5).Text = "付款金額 2"
                    ExpModule1.Label1(6).Text = "付款銀行 2"
                    ExpModule1.Label1(7).Text = "銀行帳號 2"
                    ExpModule1.Label1(8).Text = "統一發票編號"
                    ExpModule1.Label1(9).Text = ">>出貨金額: "
                    ExpModule1.Label1(10).Text = "- 折扣: " + MDNT + " "
                    ExpModule1.Label1(11).Text = "+ 應稅 " + EUNIP + "% :"
                    ExpModule1.Label1(12).Text = "- 預付款: "
                    ExpModule1.Label1(13).Text = "- " + MINRA + ": "
                    ExpModule1.Label1(14).Text = "- " + MINRB + ": "
                    ExpModule1.Label1(15).Text = "+ " + MOURA + ": "
                    ExpModule1.Label1(16).Text = "+ " + MOURB + ": "
                    ExpModule1.Label1(17).Text = "- 已付貨款: "
                    ExpModule1.Label1(18).Text = "= 應付總額: "
                    For P = 0 To 8
                        ' MaxLen mirrors the MaxLength values set above for each row.
                        If P = 0 Or P = 3 Or P = 4 Or P = 7 Then MaxLen = 14
                        If P = 1 Or P = 5 Then MaxLen = 10
                        If P = 8 Then MaxLen = 15
                        If P = 2 Or P = 6 Then MaxLen = 12
                        ExpModule1.Label1(P).Visible = True
                        ExpModule1.Label1(P).Top = ScrRate * (300 + P * (300))
                        ExpModule1.Label1(P).Left = ScrRate2 * 3700
                        ExpModule1.Label1(P).Height = ScrRate * 300
                        ExpModule1.Label1(P).Width = ScrRate2 * 1900
                        If P <= 8 Then ExpModule1.Text1(P).Enabled = True Else ExpModule1.Text1(P).Enabled = False
                        ExpModule1.Text1(P).Visible = True
                        ExpModule1.Text1(P).Top = ExpModule1.Label1(P).Top
                        ExpModule1.Text1(P).Left = ExpModule1.Label1(P).Left + ExpModule1.Label1(P).Width
                        ExpModule1.Text1(P).Height = ScrRate * 300
                        If P <= 8 Then
                            ' Each editable box is sized from its MaxLength at 125 units per
                            ' character, e.g. 14 gives 1750 and 10 gives 1250. Its hint box at P +
                            ' 20 is placed right after it, stretched to 9600 and disabled.
                            ExpModule1.Text1(P).Width = ScrRate2 * 125 * ExpModule1.Text1(P).MaxLength
                            ExpModule1.Text1(P + 20).Visible = True
                            ExpModule1.Text1(P + 20).Top = ExpModule1.Text1(P).Top
                            ExpModule1.Text1(P + 20).Left = ExpModule1.Text1(P).Left + ExpModule1.Text1(P).Width
                            ExpModule1.Text1(P + 20).Height = ExpModule1.Text1(P).Height
                            ExpModule1.Text1(P + 20).Width = ScrRate2 * 9600 - ExpModule1.Text1(P + 20).Left
                            ExpModule1.Text1(P + 20).Enabled = False
                        Else
                            ExpModule1.Text1(P).Width = ScrRate2 * 9600 - ExpModule1.Text1(P).Left
                        End If

                    Next
                    ' The hints read "max 14 characters", "digits only", "12 characters, only 6
                    ' Chinese" and "14 characters, only 7 Chinese". The invoice row's hint box 28
                    ' is left blank.
                    ExpModule1.Text1(20).Text = "最多 14 碼"
                    ExpModule1.Text1(21).Text = "請輸數字"
                    ExpModule1.Text1(22).Text = "12 碼, 中文只能 6 碼"
                    ExpModule1.Text1(23).Text = "14 碼, 中文只能 7 碼"
                    ExpModule1.Text1(24).Text = "最多 14 碼"
                    ExpModule1.Text1(25).Text = "請輸數字"
                    ExpModule1.Text1(26).Text = "12 碼, 中文只能 6 碼"
                    ExpModule1.Text1(27).Text = "14 碼, 中文只能 7 碼"
                    ExpModule1.Text1(28).Text = ""
                    ' Boxes 29 and 30 are reused as read-only notes on one line, 350 units below
                    ' row 8. Box 29 shows from TXJN whether tax is paid separately or together,
                    ' and box 30 shows the payment mode.
                    ExpModule1.Text1(29).Visible = True
                    ExpModule1.Text1(29).Enabled = False
                    ExpModule1.Text1(29).Top = ExpModule1.Label1(8).Top + ScrRate * 350
                    ExpModule1.Text1(29).Left = ScrRate2 * 4400
                    ExpModule1.Text1(29).Height = ScrRate * 300
                    ExpModule1.Text1(29).Width = ScrRate2 * 1500

                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        ExpModule1.Text1(29).Text = "應稅分開付"
                    Else
                        ExpModule1.Text1(29).Text = "應稅一起付"
                    End If
                    ExpModule1.Text1(30).Visible = True
                    ExpModule1.Text1(30).Enabled = False
                    ExpModule1.Text1(30).Top = ExpModule1.Label1(8).Top + ScrRate * 350
                    ExpModule1.Text1(30).Left = ScrRate2 * 7300
                    ExpModule1.Text1(30).Height = ScrRate * 300
                    ExpModule1.Text1(30).Width = ScrRate2 * 1500
                    ' SOMP "J" takes precedence over SORM. After a reset SOMP is "", so SORM "1"
                    ' alone gives "several orders paid together" and any other value gives "one
                    ' order at a time".
                    If SOMP = "J" Then
                        ExpModule1.Text1(30).Text = "數單一起付"
                    Else
                        If Trim(SORM) = "1" Then
                            ExpModule1.Text1(30).Text = "數單一起付"
                        Else
                            ExpModule1.Text1(30).Text = "一單一單付"
                        End If
                    End If
                    ' Summary rows come in pairs: odd P goes in the left column at 3700 and even P
                    ' in the right column at 6600, both at the same top. Rows 9 and 10 sit at
                    ' Label1(8).Top + 900, rows 11 and 12 at + 1500, and each following pair 600
                    ' lower.
                    For P = 9 To 18
                        ExpModule1.Label1(P).Visible = True
                        If P = 9 Or P = 11 Or P = 13 Or P = 15 Or P = 17 Then
                            ExpModule1.Label1(P).Top = ExpModule1.Label1(8).Top + ScrRate * 600 + ScrRate * (P - 8) * 300
                            ExpModule1.Label1(P).Left = ScrRate2 * 3700
                            ExpModule1.Label1(P).Width = ScrRate2 * 1500
                            ExpModule1.Label1(P).Height = ScrRate * 300

                        End If
                        If P = 10 Or P = 12 Or P = 14 Or P = 16 Or P = 18 Then
                            ExpModule1.Label1(P).Top = ExpModule1.Label1(8).Top + ScrRate * 600 + ScrRate * (P - 9) * 300
                            ExpModule1.Label1(P).Left = ScrRate2 * 6600
                            ExpModule1.Label1(P).Width = ScrRate2 * 1500
                            ExpModule1.Label1(P).Height = ScrRate * 300

                        End If

                        ' Summary boxes start 1500 after their label, are 1350 wide and are
                        ' disabled, so they only display values.
                        ExpModule1.Text1(P).Visible = True
                        ExpModule1.Text1(P).Enabled = False
                        ExpModule1.Text1(P).Top = ExpModule1.Label1(P).Top
                        ExpModule1.Text1(P).Left = ExpModule1.Label1(P).Left + ScrRate2 * 1500
                        ExpModule1.Text1(P).Height = ScrRate * 300
                        ExpModule1.Text1(P).Width = ScrRate2 * 1350
                    Next
                    ' The formatted strings fill the summary boxes. The last box gets CBEPAY, the
                    ' total due formatted from TBEPAY.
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
                    ExpModule1.Text1(0).Focus()
                Else
                    ' A declined mode change ends here: the screen is not filled and focus goes
                    ' back to List2 for another choice.
                    List2.Focus()
                End If
            End If
        End If
    End Sub
End Class
