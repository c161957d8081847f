' Loads one record of the Rs5 recordset, picked through the List1/List2 pair, into the ExpModule1
' entry screen, using one of two layouts chosen by ExpTableStru.PRTFORM. With "CAC" it only reads
' the record and shows sixteen invoice-setting rows. Any other value runs a chain of steps on the
' records that share the picked record's CODE. First comes an optional switch of payment mode that
' zeroes payments, then a print mark in CHOS1, then a load of cheque fields and payable totals,
' taken either from the group's first record or summed over the group as SORM decides. The steps
' hand state to one another through form-level variables such as NOSAME, SOMP, ExpTableStru.MFA
' and the totals, and through Rs5's current row, so each pass requeries, sets the CODE index and
' seeks again before it reads. The finished screen has nine cheque inputs, two status boxes and
' ten read-only summary boxes.
Imports Microsoft.VisualBasic
Imports System.Convert
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ' LIST2 -> List2_DblClick OLD
    Private Sub List2_DblClickOLD()
        ' Fills ExpModule1 for the record picked in List2. With PRTFORM "CAC" it shows the invoice
        ' settings for one record. Otherwise it checks the payment mode, asks about printing, and
        ' shows cheque entry with totals for the record's CODE.
        Dim FF As Integer
        ' The "CAC" branch reads Rs5 and fills ExpModule1 only. It calls no Update and shows no
        ' prompt, so nothing in the recordset changes on this path.
        If ExpTableStru.PRTFORM = "CAC" Then
            ' List1 and List2 are kept at the same index, and List1's text supplies the record
            ' number. Val reads only the leading number, so "123 ABC" gives 123.
            List1.SelectedIndex = List2.SelectedIndex
            ' PiRec is not declared in this method, so the number picked here stays set after the
            ' method returns.
            PiRec = Val(List1.Text)
            ' Find starts from the first row each time. When no ITMREC matches, the cursor is at
            ' EOF and the handler returns with the screen unchanged.
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, BookmarkEnum.adBookmarkFirst)
            ' Val gives 0 when List1's text has no leading number, and the search then looks for
            ' ITMREC '0'.
            If Rs5.EOF Then
                Exit Sub
            End If

            ' The invoice layout has 16 labelled rows. Rows 0 to 10 are editable, and rows 11 to
            ' 15 are read-only totals.
            ExpModule1.Label1(0).Text = "發票開百分之幾"
            ExpModule1.Label1(1).Text = "或者開多少金額"
            ExpModule1.Label1(2).Text = "不開發票註記"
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
            ' Every field here follows the same pattern: a null becomes an empty box, so Text
            ' never receives DBNull. MaxLength is set after the text and limits only typing, so a
            ' longer stored value still shows in full.
            If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                ExpModule1.Text1(0).Text = Rs5.Fields("UNPCNT").Value
            Else
                ExpModule1.Text1(0).Text = ""
            End If
            ExpModule1.Text1(0).MaxLength = 6
            ' Text1(20) to Text1(30) are hint boxes paired with input rows 0 to 10 by index + 20.
            ' The layout loop below places them beside their inputs and disables them.
            ExpModule1.Text1(20).Text = "請輸數字, 不要輸 % "
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                ExpModule1.Text1(1).Text = Rs5.Fields("UNNETAMT").Value
            Else
                ExpModule1.Text1(1).Text = ""
            End If
            ExpModule1.Text1(1).MaxLength = 10
            ExpModule1.Text1(21).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then
                ExpModule1.Text1(2).Text = Rs5.Fields("TFRMRK").Value
            Else
                ExpModule1.Text1(2).Text = ""
            End If
            ExpModule1.Text1(2).MaxLength = 2
            ExpModule1.Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"
            ' Rows 3, 5, 7 and 9 take the text captions of the deduction and subsidy amounts held
            ' in rows 4, 6, 8 and 10.
            If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                ExpModule1.Text1(3).Text = Rs5.Fields("INARMK").Value
            Else
                ExpModule1.Text1(3).Text = ""
            End If
            ExpModule1.Text1(3).MaxLength = 10
            ExpModule1.Text1(23).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
                ExpModule1.Text1(4).Text = Rs5.Fields("OTINA").Value
            Else
                ExpModule1.Text1(4).Text = ""
            End If
            ExpModule1.Text1(4).MaxLength = 10
            ExpModule1.Text1(24).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                ExpModule1.Text1(5).Text = Rs5.Fields("INBRMK").Value
            Else
                ExpModule1.Text1(5).Text = ""
            End If
            ExpModule1.Text1(5).MaxLength = 10
            ExpModule1.Text1(25).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
                ExpModule1.Text1(6).Text = Rs5.Fields("OTINB").Value
            Else
                ExpModule1.Text1(6).Text = ""
            End If
            ExpModule1.Text1(6).MaxLength = 10
            ExpModule1.Text1(26).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                ExpModule1.Text1(7).Text = Rs5.Fields("OUTARMK").Value
            Else
                ExpModule1.Text1(7).Text = ""
            End If
            ExpModule1.Text1(7).MaxLength = 10
            ExpModule1.Text1(27).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
                ExpModule1.Text1(8).Text = Rs5.Fields("OTOUTA").Value
            Else
                ExpModule1.Text1(8).Text = ""
            End If
            ExpModule1.Text1(8).MaxLength = 10
            ExpModule1.Text1(28).Text = "請輸數字"
            If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                ExpModule1.Text1(9).Text = Rs5.Fields("OUTBRMK").Value
            Else
                ExpModule1.Text1(9).Text = ""
            End If
            ExpModule1.Text1(9).MaxLength = 10
            ExpModule1.Text1(29).Text = "英文可輸10字, 中文只能 5 字"
            If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
                ExpModule1.Text1(10).Text = Rs5.Fields("OTOUTB").Value
            Else
                ExpModule1.Text1(10).Text = ""
            End If
            ExpModule1.Text1(10).MaxLength = 10
            ExpModule1.Text1(30).Text = "請輸數字"
            ' PSHAMT fills read-only row 11. Rows 11 to 15 get no MaxLength here, because the loop
            ' sizes them from the fixed right edge and not from MaxLength.
            If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                ExpModule1.Text1(11).Text = Rs5.Fields("PSHAMT").Value
            Else
                ExpModule1.Text1(11).Text = ""
            End If
            ' The discount row is filled only when both DSCNT and PDCNTAMT are present, shown as
            ' "rate  =  amount".
            If IsDBNull(Rs5.Fields("DSCNT").Value) = False And IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False Then
                ' With DSCNT 5 and PDCNTAMT 500 the row reads "5  =  500". When either of the two
                ' is null, the whole row is blank.
                ExpModule1.Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
            Else
                ExpModule1.Text1(12).Text = ""
            End If
            ' Row 13 shows UNNETAMT, the same field as editable row 1.
            If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                ExpModule1.Text1(13).Text = Rs5.Fields("UNNETAMT").Value
            Else
                ExpModule1.Text1(13).Text = ""
            End If
            ' UNTAXAMT and UNINVAMT fill rows 14 and 15 as stored. Nothing here recomputes them
            ' from the editable rows.
            If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then
                ExpModule1.Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
            Else
                ExpModule1.Text1(14).Text = ""
            End If
            If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then
                ExpModule1.Text1(15).Text = Rs5.Fields("UNINVAMT").Value
            Else
                ExpModule1.Text1(15).Text = ""
            End If

            ' Box width follows MaxLength. With ScrRate2 at 1, a 10-character box is 12 * 1.55 *
            ' 10 = 186 wide.
            ExpModule1.Text1(0).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(0).MaxLength
            ExpModule1.Text1(1).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(1).MaxLength
            ExpModule1.Text1(2).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(2).MaxLength
            ExpModule1.Text1(3).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(3).MaxLength
            ExpModule1.Text1(4).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(4).MaxLength
            ExpModule1.Text1(5).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(5).MaxLength
            ExpModule1.Text1(6).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(6).MaxLength
            ExpModule1.Text1(7).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(7).MaxLength
            ExpModule1.Text1(8).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(8).MaxLength
            ExpModule1.Text1(9).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(9).MaxLength
            ExpModule1.Text1(10).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(10).MaxLength
            ' With ScrRate2 at 1, each label runs from 3700 to 5600, so every input starts at 5600
            ' and its hint starts where the input ends. For Text1(1), MaxLength 10 gives width
            ' 186, so its hint starts at 5786 and is 9600 - 5786 = 3814 wide.
            For FF = 0 To 15
                ExpModule1.Label1(FF).Visible = True
                ' Rows are 300 apart. With ScrRate at 1, row 0 sits at 300 and row 15 at 4800.
                ExpModule1.Label1(FF).Top = ScrRate * (300 + FF * 300)
                ExpModule1.Label1(FF).Left = ScrRate2 * 3700
                ExpModule1.Label1(FF).Height = ScrRate * 300
                ExpModule1.Label1(FF).Width = ScrRate2 * 1900
                ' Enabled is set explicitly for each row on every call instead of relying on its
                ' earlier state. Rows 11 to 15 can be seen but not typed into.
                If FF > 10 Then
                    ExpModule1.Text1(FF).Enabled = False
                Else
                    ExpModule1.Text1(FF).Enabled = True
                End If
                ExpModule1.Text1(FF).Visible = True
                ExpModule1.Text1(FF).Top = ExpModule1.Label1(FF).Top  'item align
                ExpModule1.Text1(FF).Left = ExpModule1.Label1(FF).Left + ExpModule1.Label1(FF).Width  'item align
                ExpModule1.Text1(FF).Height = ScrRate * 300
                ' Only rows 0 to 10 get a read-only hint in Text1(FF + 20), placed right of the
                ' input and reaching to ScrRate2 * 9600. Rows 11 to 15 have no hint, so their own
                ' box takes that width.
                If FF <= 10 Then
                    ExpModule1.Text1(FF + 20).Visible = True
                    ExpModule1.Text1(FF + 20).Top = ExpModule1.Text1(FF).Top
                    ExpModule1.Text1(FF + 20).Left = ExpModule1.Text1(FF).Left + ExpModule1.Text1(FF).Width  'item align
                    ExpModule1.Text1(FF + 20).Height = ExpModule1.Text1(FF).Height 'item align
                    ExpModule1.Text1(FF + 20).Width = ScrRate2 * 9600 - ExpModule1.Text1(FF + 20).Left
                    ExpModule1.Text1(FF + 20).Enabled = False
                Else
                    ' With ScrRate2 at 1, a totals box spans 9600 - 5600 = 4000.
                    ExpModule1.Text1(FF).Width = ScrRate2 * 9600 - ExpModule1.Text1(FF).Left
                End If
            Next
            ' Focus goes to the percentage box, the first editable row.
            ExpModule1.Text1(0).Focus()
        Else
            ' This branch starts from the same List1/List2 pairing as the CAC branch, but it
            ' requeries before searching.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery runs before Find so the search sees rows saved since the recordset was
            ' opened, including updates made further down in this handler.
            Rs5.Requery(-1)
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, BookmarkEnum.adBookmarkFirst)
            ' With no matching ITMREC the method ends before any prompt, Update or layout change.
            If Rs5.EOF Then
                Exit Sub
            End If
            ' ExpTableStru.MFA holds this record's CODE, and every later loop works on all records
            ' that share it.
            ExpTableStru.MFA = Rs5.Fields("CODE").Value
            ' SOMP is not refreshed after the zeroing pass below clears PAIDMRK. The status box
            ' near the end therefore reflects the value read here.
            SOMP = Trim(Rs5.Fields("PAIDMRK").Value)
            ' PAIDMRK "J" with OSORM "2", or "S" with OSORM "1", means the record was paid under
            ' the other payment mode. Only these two pairs raise the prompt; every other
            ' combination goes straight on with NOSAME "N".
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
                ' MSG is set only for the two conflicting pairs, and these are exactly the cases
                ' that make NOSAME "Y".
                If SOMP = "J" And Trim(OSORM) = "2" Then
                    ' Both prompts warn that switching will first reset the entered payment
                    ' amounts to 0, which is what the Yes branch below does.
                    MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                End If
                If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                    MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                End If
                ' MsgBoxRight right-aligns the prompt text. YesNo leaves only Yes or No as
                ' answers, so MSGREPLY is one of those two.
                STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                ' Answering Yes zeros PPAIDAMT, CHKAMT and CHKAM2 and clears SENDMRK and PAIDMRK
                ' on every record of this CODE, so the new mode starts from an empty payment.
                ' Answering No keeps NOSAME "Y", and the handler ends at the List2 branch without
                ' showing or changing anything.
                If MSGREPLY = Microsoft.VisualBasic.MsgBoxResult.Yes Then


                    ' Requery reloads the rows and drops the current position, so Index and Seek
                    ' must come after it. Seek needs the CODE index set first and lands on the
                    ' first matching row.
                    Rs5.Requery(-1)
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    ' When Seek finds no row for the CODE, the zeroing is skipped, but NOSAME
                    ' still becomes "N" and the print prompt follows.
                    If Rs5.EOF = False Then
                        ' The loop relies on the CODE index keeping rows with the same CODE
                        ' together. It starts at the first match and stops at the first row with
                        ' another CODE, or at EOF.
                        Do
                            If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                                Rs5.Fields("PPAIDAMT").Value = 0
                                ' SENDMRK and PAIDMRK are cleared to empty strings, not to null.
                                Rs5.Fields("SENDMRK").Value = ""
                                Rs5.Fields("PAIDMRK").Value = ""
                                Rs5.Fields("CHKAMT").Value = 0
                                Rs5.Fields("CHKAM2").Value = 0
                                ' Each row is saved with its own Update before MoveNext leaves it.
                                Rs5.Update()
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                    ' Setting NOSAME back to "N" lets the print prompt and the screen load below
                    ' run under the new mode.
                    NOSAME = "N"
                Else
                    NOSAME = "Y"
                End If
            End If
            ' Reached when there was no conflict, or when the user agreed to the change and the
            ' payments were zeroed.
            If NOSAME = "N" Then
                MSG = "你是否要將這張付款明細印出來 !!"
                STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                ' Yes marks CHOS1 with "*" on every record of this CODE for printing. No clears
                ' the mark on the same records, so the marks always follow the last answer.
                If MSGREPLY = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                    ' Requery(-1) passes ADO's unspecified option, so the reload uses default
                    ' options. The Requery, Index and Seek sequence is repeated before every pass
                    ' because the previous pass left the cursor past the group.
                    Rs5.Requery(-1)
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF = False Then
                        Do
                            If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                                ' CHOS1 holds "*" on every row of the group after a Yes. That is
                                ' the only value this method writes there besides "".
                                Rs5.Fields("CHOS1").Value = "*"
                                Rs5.Update()
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                Else
                    Rs5.Requery(-1)
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF = False Then
                        Do
                            If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                                ' Clearing on No keeps a mark from an earlier Yes from surviving
                                ' on rows of this CODE.
                                Rs5.Fields("CHOS1").Value = ""
                                Rs5.Update()
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                End If
                ' After the marking pass the cursor sits past the group. It is moved back to the
                ' group's first row, which is the row the single-record load reads.
                Rs5.Requery(-1)
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                ' TBEPAY is reset here for the single-record load. The summed load resets it again
                ' together with its own totals.
                TBEPAY = 0
                ' SORM "2" loads from the first row of the group only. Any other SORM value sums
                ' over every row of the group.
                If Trim(SORM) = "2" Then
                    ' ACFA, PKPI and PKBT take the CODE, PINUMBER and PKNO of the row loaded here.
                    ' They are not read again in this method.
                    ACFA = Rs5.Fields("CODE").Value
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                        ' The loaded cheque values are kept in OCHKN, OCHKA and the fields after
                        ' them. A null is held as "" for text or 0 for amounts.
                        ExpModule1.Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        ExpModule1.Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    ' MaxLength 14 for cheque numbers and accounts, 12 for banks and 10 for
                    ' amounts matches the hints set after the layout loop.
                    ExpModule1.Text1(0).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                        ExpModule1.Text1(1).Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        ExpModule1.Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    ExpModule1.Text1(1).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                        ExpModule1.Text1(2).Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        ExpModule1.Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    ExpModule1.Text1(2).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                        ExpModule1.Text1(3).Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        ExpModule1.Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    ExpModule1.Text1(3).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                        ExpModule1.Text1(4).Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        ExpModule1.Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    ExpModule1.Text1(4).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                        ExpModule1.Text1(5).Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        ExpModule1.Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    ExpModule1.Text1(5).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                        ExpModule1.Text1(6).Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        ExpModule1.Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    ExpModule1.Text1(6).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                        ExpModule1.Text1(7).Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        ExpModule1.Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    ExpModule1.Text1(7).MaxLength = 14
                    ' UNIVNBR is shown, but unlike the cheque fields it gets no O copy.
                    If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                        ExpModule1.Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                    Else
                        ExpModule1.Text1(8).Text = ""
                    End If
                    ExpModule1.Text1(8).MaxLength = 15
                    If Not IsDBNull(Rs5.Fields("PSHAMT").Value) AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                        ' "###,###,##0.0" gives one decimal with group separators, so 1234567.89
                        ' shows as 1,234,567.9.
                        MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                    Else
                        ' A null or zero amount is written back as 0 into the current row, so the
                        ' MBEPAY formula below reads only numbers. The change is saved by the
                        ' single Update further down.
                        MPSHA = Format(0, "###,###,##0.0")
                        Rs5.Fields("PSHAMT").Value = 0
                    End If
                    ' PPAIDAMT is formatted for the paid-amount box and is also subtracted from
                    ' TBEPAY below.
                    If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                        MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                    Else
                        MPPAY = Format(0, "###,###,##0.0")
                        Rs5.Fields("PPAIDAMT").Value = 0
                    End If
                    If Not IsDBNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                        ' DSCNT is shown as "#0.0#" followed by "%", so 5 shows as 5.0% and 2.25
                        ' as 2.25%.
                        MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") + "%"
                    Else
                        ' A missing or zero rate leaves MDNT empty, so the discount label shows no
                        ' rate.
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

                    ' The four caption fields are copied as text. Unlike the amounts, they are not
                    ' written back when null.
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
                    ' OTINA, OTINB, OTOUTA and OTOUTB use the same null-or-zero rule as the
                    ' amounts above.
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
                    ' A null or zero UNPCNT is treated as 100. It shows as "100.0" in the tax
                    ' label and is saved as 100.
                    If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                        EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                    Else
                        EUNIP = Format(100, "###,###,##0.0")
                        Rs5.Fields("UNPCNT").Value = 100
                    End If
                    ' ADVUSED and PAIDAMT only get a null fill and are not formatted. Of the two,
                    ' only ADVUSED is read by the sums below.
                    If IsDBNull(Rs5.Fields("ADVUSED").Value) Then
                        Rs5.Fields("ADVUSED").Value = 0
                    End If
                    If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then
                        Rs5.Fields("PAIDAMT").Value = 0
                    End If
                    ' This one Update saves every default filled in above for this row.
                    Rs5.Update()
                    ' With PSHAMT 10000, PDCNTAMT 500, ADVREST 1000, ADVUSED 200, OTINA 100, OTINB
                    ' 50, OTOUTA 60, OTOUTB 40 and UNTAXAMT 475, TXJN "Y" gives MBEPAY = 10000 -
                    ' 500 - 1000 - 200 - 100 - 50 + 60 + 40 = 8250, which leaves the tax out. Any
                    ' other TXJN adds the 475 and gives 8725.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        ' BRDPAY is the same sum without ADVREST and ADVUSED. With the numbers
                        ' above it is 9450, or 9925 when the tax is included.
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    Else
                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value   'net
                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                    End If
                    ' The clamp applies before PPAIDAMT is taken off, so the balance can still go
                    ' negative when more was paid than is due. MBEPAY -300 becomes 0, and a
                    ' PPAIDAMT of 100 then leaves TBEPAY at -100.
                    If MBEPAY > 0 Then
                        MBEPAY = MBEPAY
                    Else
                        MBEPAY = 0
                    End If
                    ' With MBEPAY 8250 and PPAIDAMT 3000, TBEPAY is 5250 and CBEPAY reads
                    ' "5,250.0".
                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                    CBEPAY = Format(TBEPAY, "###,###,##0.0")
                Else
                    ' The summed load first fills the cheque inputs and O copies from the group's
                    ' first row, in the same way as the single-record load.
                    If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                        ExpModule1.Text1(0).Text = Rs5.Fields("CHKNBR").Value
                        OCHKN = Rs5.Fields("CHKNBR").Value
                    Else
                        ExpModule1.Text1(0).Text = ""
                        OCHKN = ""
                    End If
                    ExpModule1.Text1(0).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                        ExpModule1.Text1(1).Text = Rs5.Fields("CHKAMT").Value
                        OCHKA = Rs5.Fields("CHKAMT").Value
                    Else
                        ExpModule1.Text1(1).Text = ""
                        OCHKA = 0
                    End If
                    ExpModule1.Text1(1).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                        ExpModule1.Text1(2).Text = Rs5.Fields("CHKBNK").Value
                        OCHKB = Rs5.Fields("CHKBNK").Value
                    Else
                        ExpModule1.Text1(2).Text = ""
                        OCHKB = ""
                    End If
                    ExpModule1.Text1(2).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                        ExpModule1.Text1(3).Text = Rs5.Fields("CHKACNT").Value
                        OCHKC = Rs5.Fields("CHKACNT").Value
                    Else
                        ExpModule1.Text1(3).Text = ""
                        OCHKC = ""
                    End If
                    ExpModule1.Text1(3).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                        ExpModule1.Text1(4).Text = Rs5.Fields("CHKNB2").Value
                        OCHKN2 = Rs5.Fields("CHKNB2").Value
                    Else
                        ExpModule1.Text1(4).Text = ""
                        OCHKN2 = ""
                    End If
                    ExpModule1.Text1(4).MaxLength = 14
                    If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                        ExpModule1.Text1(5).Text = Rs5.Fields("CHKAM2").Value
                        OCHKA2 = Rs5.Fields("CHKAM2").Value
                    Else
                        ExpModule1.Text1(5).Text = ""
                        OCHKA2 = 0
                    End If
                    ExpModule1.Text1(5).MaxLength = 10
                    If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                        ExpModule1.Text1(6).Text = Rs5.Fields("CHKBN2").Value
                        OCHKB2 = Rs5.Fields("CHKBN2").Value
                    Else
                        ExpModule1.Text1(6).Text = ""
                        OCHKB2 = ""
                    End If
                    ExpModule1.Text1(6).MaxLength = 12
                    If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                        ExpModule1.Text1(7).Text = Rs5.Fields("CHKACN2").Value
                        OCHKC2 = Rs5.Fields("CHKACN2").Value
                    Else
                        ExpModule1.Text1(7).Text = ""
                        OCHKC2 = ""
                    End If
                    ExpModule1.Text1(7).MaxLength = 14
                    If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                        ExpModule1.Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                    Else
                        ExpModule1.Text1(8).Text = ""
                    End If
                    ExpModule1.Text1(8).MaxLength = 15

                    ' The N totals and GBEPAY are built up over the group below. EUNIP is blanked
                    ' because a percentage is not summed, so the tax label reads "+ 應稅 % :" in
                    ' this mode.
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
                    ' All totals were zeroed just above, so nothing from a previous selection
                    ' carries into this group.
                    Rs5.Requery(-1)
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF = False Then
                        ' OFA keeps the CODE of the first row, and the loop stops at the first row
                        ' whose CODE differs from it.
                        OFA = Rs5.Fields("CODE").Value
                        Do
                            ' ExpTableStru.MFA, ACFA, PKPI and PKBT are set before the CODE check.
                            ' When the loop stops on a row of another CODE, they end up holding
                            ' that row's values, not the group's.
                            ExpTableStru.MFA = Rs5.Fields("CODE").Value
                            ACFA = ExpTableStru.MFA
                            PKPI = Rs5.Fields("PINUMBER").Value
                            PKBT = Rs5.Fields("PKNO").Value
                            If ExpTableStru.MFA = OFA Then
                                ' Nulls in the eleven amount fields become 0 and are saved by the
                                ' Update below before any sum reads them.
                                For Each NZF As String In New String() {"PSHAMT", "PPAIDAMT", "PDCNTAMT", "ADVREST", "ADVUSED", "OTINA", "OTINB", "OTOUTA", "OTOUTB", "UNNETAMT", "UNTAXAMT"}
                                    If IsDBNull(Rs5.Fields(NZF).Value) Then Rs5.Fields(NZF).Value = 0
                                Next
                                Rs5.Update()
                                ' The shipped amount, payments and discount amounts are summed row
                                ' by row. Rates such as DSCNT are not summed.
                                NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    ' The advance counted for a row is capped at that row's net,
                                    ' taken with or without tax as TXJN says. ADVREST 800 plus
                                    ' ADVUSED 400 against a net of 1000 adds 1000 to NADVR, not
                                    ' 1200.
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value  'NET
                                    End If
                                Else
                                    If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                        NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                    Else
                                        NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value  'NET
                                    End If
                                End If
                                NINAA = NINAA + Rs5.Fields("OTINA").Value
                                NINAB = NINAB + Rs5.Fields("OTINB").Value
                                NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                ' UNNETAMT is summed into NINVNEA, but no summary box displays
                                ' that total.
                                NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                ' MBEPAY and BRDPAY use the same per-row formulas as the
                                ' single-record load.
                                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                Else
                                    MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value   'net
                                    BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                End If
                                ' Each row is clamped on its own, so a row with a negative due
                                ' cannot reduce another row's due. A row due 1000 with 200 paid
                                ' plus a row due -300 with nothing paid give TBEPAY 800 and GBEPAY
                                ' 1000.
                                If MBEPAY > 0 Then
                                    MBEPAY = MBEPAY
                                Else
                                    MBEPAY = 0
                                End If
                                TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value

                                ' GBEPAY sums only the clamped dues, with no payments taken off.
                                ' This method does not display it.
                                GBEPAY = GBEPAY + MBEPAY
                                Rs5.MoveNext()
                                If Rs5.EOF = True Then Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                        MPSHA = Format(NPSHA, "###,###,##0.0")
                        MPPAY = Format(NPPAY, "###,###,##0.0")
                        ' MDNT is blanked because discount rates are not added across rows, so the
                        ' discount label shows no rate in summed mode.
                        MDNT = ""
                        MDNTA = Format(NDNTA, "###,###,##0.0")
                        MADVR = Format(NADVR, "###,###,##0.0")
                        ' In summed mode the deduction and subsidy captions are fixed text,
                        ' because INARMK, INBRMK, OUTARMK and OUTBRMK are per-record fields.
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

                        ' CBEPAY is formatted once after the loop from the running TBEPAY.
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    End If
                End If

                ' Rows 0 to 8 reuse the same Label1 controls as the CAC layout, now for two
                ' cheques and the invoice number.
                ExpModule1.Label1(0).Text = "票據號碼 1"
                ExpModule1.Label1(1).Text = "付款金額 1"
                ExpModule1.Label1(2).Text = "付款銀行 1"
                ExpModule1.Label1(3).Text = "銀行帳號 1"
                ExpModule1.Label1(4).Text = "票據號碼 2"
                ExpModule1.Label1(5).Text = "付款金額 2"
                ExpModule1.Label1(6).Text = "付款銀行 2"
                ExpModule1.Label1(7).Text = "銀行帳號 2"
                ExpModule1.Label1(8).Text = "統一發票編號"
                '
                ExpModule1.Label1(9).Text = ">>出貨金額: "
                ' MDNT and EUNIP are built into the label text. The single-record load shows, for
                ' example, "- 折扣: 5.0% " and "+ 應稅 100.0% :", while the summed load leaves both
                ' values empty.
                ExpModule1.Label1(10).Text = "- 折扣: " + MDNT + " "
                ExpModule1.Label1(11).Text = "+ 應稅 " + EUNIP + "% :"
                ExpModule1.Label1(12).Text = "- 預付款: "
                ExpModule1.Label1(13).Text = "- " + MINRA + ": "
                ExpModule1.Label1(14).Text = "- " + MINRB + ": "
                ExpModule1.Label1(15).Text = "+ " + MOURA + ": "
                ExpModule1.Label1(16).Text = "+ " + MOURB + ": "
                ExpModule1.Label1(17).Text = "- 已付貨款: "
                ExpModule1.Label1(18).Text = "= 應付總額: "
                ' With ScrRate2 at 1, MaxLength 14 gives 12 * 1.55 * 14 = 260.4, MaxLength 12
                ' gives 223.2 and MaxLength 15 gives 279.
                ExpModule1.Text1(0).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(0).MaxLength
                ExpModule1.Text1(1).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(1).MaxLength
                ExpModule1.Text1(2).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(2).MaxLength
                ExpModule1.Text1(3).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(3).MaxLength
                ExpModule1.Text1(4).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(4).MaxLength
                ExpModule1.Text1(5).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(5).MaxLength
                ExpModule1.Text1(6).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(6).MaxLength
                ExpModule1.Text1(7).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(7).MaxLength
                ExpModule1.Text1(8).Width = ScrRate2 * 12 * 1.55 * ExpModule1.Text1(8).MaxLength
                ' Only rows 0 to 8 are inputs in this layout, each with a read-only hint in
                ' Text1(20) to Text1(28).
                For FF = 0 To 8
                    ' Rows are placed as in the CAC layout: 300 apart, labels from 3700 with width
                    ' 1900, inputs from 5600 and hints reaching to 9600.
                    ExpModule1.Label1(FF).Visible = True
                    ExpModule1.Label1(FF).Top = ScrRate * (300 + FF * 300)
                    ExpModule1.Label1(FF).Left = ScrRate2 * 3700
                    ExpModule1.Label1(FF).Height = ScrRate * 300
                    ExpModule1.Label1(FF).Width = ScrRate2 * 1900
                    If FF > 8 Then
                        ExpModule1.Text1(FF).Enabled = False
                    Else
                        ExpModule1.Text1(FF).Enabled = True
                        ExpModule1.Text1(FF).Enabled = True
                    End If
                    ExpModule1.Text1(FF).Visible = True
                    ExpModule1.Text1(FF).Top = ExpModule1.Label1(FF).Top
                    ExpModule1.Text1(FF).Left = ExpModule1.Label1(FF).Left + ExpModule1.Label1(FF).Width
                    ExpModule1.Text1(FF).Height = ScrRate * 300
                    If FF <= 8 Then
                        ExpModule1.Text1(FF + 20).Visible = True
                        ExpModule1.Text1(FF + 20).Top = ExpModule1.Text1(FF).Top
                        ExpModule1.Text1(FF + 20).Left = ExpModule1.Text1(FF).Left + ExpModule1.Text1(FF).Width
                        ExpModule1.Text1(FF + 20).Height = ExpModule1.Text1(FF).Height
                        ExpModule1.Text1(FF + 20).Width = ScrRate2 * 9600 - ExpModule1.Text1(FF + 20).Left
                        ExpModule1.Text1(FF + 20).Enabled = False
                    Else
                        ExpModule1.Text1(FF).Width = ScrRate2 * 9600 - ExpModule1.Text1(FF).Left
                    End If
                Next

                ' The hints restate the MaxLength values set during loading. Text1(28), beside the
                ' invoice-number box, is left empty.
                ExpModule1.Text1(20).Text = "最多 14 碼"
                ExpModule1.Text1(21).Text = "請輸數字"
                ExpModule1.Text1(22).Text = "12 碼, 中文只能 6 碼"
                ExpModule1.Text1(23).Text = "14 碼, 中文只能 7 碼"
                ExpModule1.Text1(24).Text = "最多 14 碼"
                ExpModule1.Text1(25).Text = "請輸數字"
                ExpModule1.Text1(26).Text = "12 碼, 中文只能 6 碼"
                ExpModule1.Text1(27).Text = "14 碼, 中文只能 7 碼"
                ExpModule1.Text1(28).Text = ""
                ' This layout uses Text1(20) to Text1(28) as hints, so Text1(29) and Text1(30) are
                ' reused as read-only status boxes just below row 8. They show the tax-payment
                ' setting and the payment mode.
                ExpModule1.Text1(29).Visible = True
                ExpModule1.Text1(29).Enabled = False
                ' With ScrRate at 1, row 8 sits at 2700, so both status boxes sit at 3050, between
                ' row 8 and the first summary row at 3600.
                ExpModule1.Text1(29).Top = ExpModule1.Label1(8).Top + ScrRate * 350
                ExpModule1.Text1(29).Left = ScrRate2 * 4400
                ExpModule1.Text1(29).Height = ScrRate * 300
                ExpModule1.Text1(29).Width = ScrRate2 * 1500
                ' TXJN "Y" or "y" selects the text for the mode whose sums leave UNTAXAMT out.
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
                ' A PAIDMRK of "J" shows the several-orders-together mode whatever SORM says.
                ' Otherwise SORM "1" shows that mode, and any other value shows one-by-one.
                If SOMP = "J" Then
                    ExpModule1.Text1(30).Text = "數單一起付"
                Else
                    If Trim(SORM) = "1" Then
                        ExpModule1.Text1(30).Text = "數單一起付"
                    Else
                        ExpModule1.Text1(30).Text = "一單一單付"
                    End If
                End If

                '
                For FF = 9 To 18
                    ExpModule1.Label1(FF).Visible = True
                    ' The summary rows form two columns: odd indexes on the left at 3700 and even
                    ' ones on the right at 6600. The offsets (FF - 8) and (FF - 9) put each odd
                    ' row level with the next even one. With ScrRate at 1, rows 9 and 10 both sit
                    ' 900 below row 8, and rows 11 and 12 sit 1500 below it.
                    If FF = 9 Or FF = 11 Or FF = 13 Or FF = 15 Or FF = 17 Then
                        ExpModule1.Label1(FF).Top = ExpModule1.Label1(8).Top + ScrRate * 600 + ScrRate * (FF - 8) * 300
                        ExpModule1.Label1(FF).Left = ScrRate2 * 3700
                        ExpModule1.Label1(FF).Width = ScrRate2 * 1500
                        ExpModule1.Label1(FF).Height = ScrRate * 300
                    End If
                    If FF = 10 Or FF = 12 Or FF = 14 Or FF = 16 Or FF = 18 Then
                        ExpModule1.Label1(FF).Top = ExpModule1.Label1(8).Top + ScrRate * 600 + ScrRate * (FF - 9) * 300
                        ExpModule1.Label1(FF).Left = ScrRate2 * 6600
                        ExpModule1.Label1(FF).Width = ScrRate2 * 1500
                        ExpModule1.Label1(FF).Height = ScrRate * 300
                    End If

                    ' Text1(9) to Text1(18) are disabled here, so they only display values. In the
                    ' CAC layout, Text1(9) and Text1(10) are editable inputs.
                    ExpModule1.Text1(FF).Visible = True
                    ExpModule1.Text1(FF).Enabled = False
                    ExpModule1.Text1(FF).Top = ExpModule1.Label1(FF).Top  'item align
                    ' Each value box starts 1500 right of its label, which is the label's width,
                    ' and is always read-only.
                    ExpModule1.Text1(FF).Left = ExpModule1.Label1(FF).Left + ScrRate2 * 1500  'item align
                    ExpModule1.Text1(FF).Height = ScrRate * 300
                    ' A width of 1350 after the 1500 offset means a right-column box, which starts
                    ' at 8100, ends at 9450 when ScrRate2 is 1.
                    ExpModule1.Text1(FF).Width = ScrRate2 * 1350
                Next
                ' The boxes take the values from whichever load ran, in label order: shipped
                ' amount, discount amount, tax, advance, the two deductions, the two subsidies,
                ' paid amount and balance.
                ExpModule1.Text1(9).Text = MPSHA
                ExpModule1.Text1(10).Text = MDNTA
                ExpModule1.Text1(11).Text = MINVTXA
                ExpModule1.Text1(12).Text = MADVR
                ExpModule1.Text1(13).Text = MINAA
                ExpModule1.Text1(14).Text = MINAB
                ExpModule1.Text1(15).Text = MOUAA
                ExpModule1.Text1(16).Text = MOUAB
                ExpModule1.Text1(17).Text = MPPAY
                ' The balance shown is CBEPAY, formatted from TBEPAY, so PPAIDAMT has already been
                ' subtracted from it.
                ExpModule1.Text1(18).Text = CBEPAY
                ' Focus goes to the first cheque-number box, the first editable row of this
                ' layout.
                ExpModule1.Text1(0).Focus()
            Else
                ' Reached only when the user declined the mode change. Nothing was written, and
                ' focus returns to the list.
                List2.Focus()
                Exit Sub
            End If
        End If
    End Sub
End Class
