' Handles a double-click on List2 by loading the matching Rs5 record into the form's shared Label1
' and Text1 arrays, using one of two layouts chosen by ExpTableStru.PRTFORM. List1 is kept
' index-aligned with List2 and supplies the ITMREC key that Rs5.Find locates. When PRTFORM is
' "CAC", the form shows that one row's invoice percentage, deductions, subsidies and invoice
' totals for editing. Otherwise the row's CODE names a group of rows: the user may first wipe
' earlier payments when OSORM disagrees with the recorded PAIDMRK, then sets or clears the CHOS1
' print flag on the whole group. The payment view then fills cheque fields and works out the
' amount still payable, either for the single row when SORM is "2" or summed over the CODE group,
' and shows the breakdown in Text1(9) to Text1(18).
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Private Sub List2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List2.DoubleClick
        ' "CAC" selects the invoice-setting layout; any other value falls to the payment layout in
        ' the Else branch.
        If ExpTableStru.PRTFORM = "CAC" Then
            Dim Y As Integer
            ' List1 and List2 are kept index-aligned, so selecting the same index in List1 exposes
            ' the record key that List2's visible entry does not carry.
            List1.SelectedIndex = List2.SelectedIndex
            ' Val reads only the leading number of List1's text, so "123 extra" gives 123 and a
            ' non-numeric entry gives 0.
            PiRec = Val(List1.Text)
            ' Requery reloads the rows so values saved since the last visit are seen before
            ' searching.
            Rs5.Requery()
            ' The last argument, 1, starts the search from the first record, so the whole
            ' recordset is scanned wherever the cursor was left; no match leaves Rs5 at EOF.
            Rs5.Find("ITMREC='" & PiRec & "'", , , 1)
            ' When no row matches, the form is left exactly as it was.
            If Rs5.EOF Then
            Else
                ' Rows 0 to 10 are editable inputs and rows 11 to 15 are computed totals that the
                ' layout loop below makes read-only.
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
                ' Every field is tested for DBNull before assignment, because putting DBNull into
                ' Text would fail; a null shows as an empty box.
                If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text1(0).Text = ""
                End If
                ' MaxLength both limits typing and, in the layout loop, sets the box width at 125
                ' units per allowed character.
                Text1(0).MaxLength = 6
                ' Text1(20) to Text1(30) are hint boxes placed to the right of Text1(0) to
                ' Text1(10); box Y+20 belongs to row Y.
                Text1(20).Text = "請輸數字, 不要輸 % "
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                    ' UNNETAMT fills both this editable box and the read-only net-amount box
                    ' Text1(13) further down.
                    Text1(1).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(1).Text = ""
                End If
                Text1(1).MaxLength = 10
                Text1(21).Text = "請輸數字"
                ' Per its hint, N in this box means no invoice is issued, and a blank means one
                ' is.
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

                If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                    Text1(11).Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text1(11).Text = ""
                End If
                ' The discount shows only when both the percentage and the amount are present,
                ' joined as "5  =  500"; if either is null the box is blank.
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
                ' Each row sits 300 units below the previous one, at ScrRate*(300+300*Y), so row 3
                ' is at ScrRate*1200; labels start at 3700 and are 1900 wide, so the boxes begin
                ' at 5600, both scaled by ScrRate2.
                For Y = 0 To 15
                    Label1(Y).Visible = True
                    Label1(Y).Top = ScrRate * (300 + Y * 300)
                    Label1(Y).Left = ScrRate2 * 3700
                    Label1(Y).Height = ScrRate * 300
                    Label1(Y).Width = ScrRate2 * 1900

                    ' Only rows 0 to 10 accept input; rows 11 to 15 are display-only totals.
                    If Y <= 10 Then
                        Text1(Y).Enabled = True
                    Else
                        Text1(Y).Enabled = False
                    End If
                    Text1(Y).Visible = True
                    Text1(Y).Top = Label1(Y).Top
                    Text1(Y).Left = Label1(Y).Left + Label1(Y).Width
                    Text1(Y).Height = ScrRate * 300
                    If Y <= 10 Then
                        ' Width follows MaxLength: a 10-character box is ScrRate2*1250 wide and a
                        ' 2-character box ScrRate2*250. The hint box then fills the rest of the
                        ' line up to the 9600 right edge.
                        Text1(Y).Width = ScrRate2 * 125 * Text1(Y).MaxLength
                        Text1(Y + 20).Visible = True
                        Text1(Y + 20).Top = Text1(Y).Top
                        Text1(Y + 20).Left = Text1(Y).Left + Text1(Y).Width
                        Text1(Y + 20).Height = Text1(Y).Height
                        Text1(Y + 20).Width = ScrRate2 * 9600 - Text1(Y + 20).Left
                        Text1(Y + 20).Enabled = False
                    Else
                        ' Read-only totals have no hint box, so each one stretches straight to the
                        ' 9600 right edge.
                        Text1(Y).Width = ScrRate2 * 9600 - Text1(Y).Left
                    End If
                Next

                ' Focus goes to the first input, the invoice percentage.
                Text1(0).Focus()

            End If
        Else
            Dim X As Integer
            ' This is the same lookup as in the CAC branch: the index-aligned List1 supplies the
            ' ITMREC key.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", , , 1)
            If Rs5.EOF Then
            Else
                ' MFA holds the group CODE; every later Seek and loop in this handler works on the
                ' rows that carry this CODE.
                MFA = Rs5.Fields("CODE").Value
                ' SOMP keeps the PAIDMRK read here and is not reread after the reset below, so the
                ' display at the end still sees this original value.
                SOMP = Trim(Rs5.Fields("PAIDMRK").Value)
                ' Going by the messages below, PAIDMRK "J" records combined payment and "S"
                ' one-by-one payment, while OSORM "2" requests one-by-one and "1" requests
                ' combined. NOSAME becomes Y only when the requested mode contradicts the recorded
                ' one.
                If SOMP = "J" And Trim(OSORM) = "2" Then
                    NOSAME = "Y"
                Else
                    '這一句有問題, 不是少給的判斷, 而是數單一起付|一單一單付沒變
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        NOSAME = "Y"
                    Else
                        ' Any other combination, including a blank PAIDMRK, counts as consistent.
                        NOSAME = "N"
                    End If
                End If
                '若上次是一單一單付, 這次是數單一起付, 所有付款金額會不合理, 因此要把付款金額歸 0
                If NOSAME = "Y" Then
                    ' Only one of these two tests can hold when NOSAME is Y, so MSG gets exactly
                    ' one of the two texts.
                    If SOMP = "J" And Trim(OSORM) = "2" Then
                        MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    ' vbMsgBoxRight right-aligns the prompt; the reply decides whether the group's
                    ' existing payments are wiped.
                    STYLE = vbYesNo + vbMsgBoxRight
                    MSGREPLY = MsgBox(MSG, STYLE)
                    If MSGREPLY = vbYes Then
                        ' The reset walks the CODE index. Seek lands on the first row with CODE =
                        ' MFA, and the loop advances while CODE still matches, which relies on the
                        ' index keeping same-CODE rows adjacent. Each row has its paid amount,
                        ' both cheque amounts and its send and paid marks cleared, and is saved
                        ' with Update before moving on.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA)
                        If Rs5.EOF = False Then
                            Do
                                If Rs5.Fields("CODE").Value = MFA Then
                                    Rs5.Fields("PPAIDAMT").Value = 0
                                    Rs5.Fields("SENDMRK").Value = ""
                                    Rs5.Fields("PAIDMRK").Value = ""
                                    Rs5.Fields("CHKAMT").Value = 0
                                    Rs5.Fields("CHKAM2").Value = 0
                                    Rs5.Update()
                                    Rs5.MoveNext()
                                    ' Checking EOF right after MoveNext ends the walk at the last
                                    ' record, before any field is read past the end.
                                    If Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                        ' After a reset the modes no longer conflict, so the flow continues as for
                        ' a consistent group and shows the print prompt.
                        NOSAME = "N"
                        GoTo KKJKK2
                    Else
                        ' Declining keeps NOSAME at Y, which skips the whole payment view and only
                        ' returns focus to List2.
                        NOSAME = "Y"
                        GoTo KKJKK2
                    End If
                End If
KKJKK2:
                If NOSAME = "N" Then    'NOSAME = "Y" 是先前已有選過, 所以不再出現這段敍述
                    MSG = "你是否要將這張付款明細印出來 !!"
                    STYLE = vbYesNo + vbMsgBoxRight
                    ' Yes sets CHOS1 to "*" on each row of the group and No clears it, so the flag
                    ' matches the latest answer whichever way it went.
                    MSGREPLY = MsgBox(MSG, STYLE)
                    If MSGREPLY = vbYes Then
                        ' The same Requery, Index and Seek sequence as the reset repositions on
                        ' the group's first row before marking.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA)
                        If Rs5.EOF = False Then
                            Do
                                If Rs5.Fields("CODE").Value = MFA Then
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
                        Rs5.Seek(MFA)
                        If Rs5.EOF = False Then
                            Do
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
                    ' The cursor is put back on the first row of the group. No EOF test follows,
                    ' since MFA came from a row already found in this recordset.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA)
                    ' TBEPAY accumulates the amount still payable; it is zeroed here so a previous
                    ' double-click's total is not carried over.
                    TBEPAY = 0
                    ' SORM "2" loads and computes only the row the Seek landed on. Any other value
                    ' sums the whole CODE group in the Else branch.
                    If Trim(SORM) = "2" Then
                        ' ACFA, PKPI and PKBT keep the CODE, PINUMBER and PKNO of the row on
                        ' screen in form-level variables.
                        ACFA = Rs5.Fields("CODE").Value
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        ' Each cheque field goes both to its box and to an O-prefixed copy (OCHKN,
                        ' OCHKA and so on), so the loaded values stay available after the user
                        ' edits the boxes. Nulls become "" for text and 0 for amounts.
                        If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else
                            Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        Text1(0).MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else
                            Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else
                            Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else
                            Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else
                            Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else
                            Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else
                            Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else
                            Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                            Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                        Else
                            Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' Amounts that are null or zero display as "0.0" and are written back to
                        ' the field as 0, so the arithmetic below meets numbers only; for example,
                        ' 12345.6 formats as "12,345.6".
                        If IsDBNull(Rs5.Fields("PSHAMT").Value) = False AndAlso Rs5.Fields("PSHAMT").Value <> 0 Then
                            MPSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            MPSHA = Format(0, "###,###,##0.0")
                            Rs5.Fields("PSHAMT").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False AndAlso Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MPPAY = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            MPPAY = Format(0, "###,###,##0.0")
                            Rs5.Fields("PPAIDAMT").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("DSCNT").Value) = False AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                            ' The discount percentage uses "#0.0#" plus a % sign, so 5 gives
                            ' "5.0%" and 7.25 gives "7.25%"; a zero or null discount leaves the
                            ' caption with no percentage.
                            MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                        Else
                            MDNT = ""
                            Rs5.Fields("DSCNT").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False AndAlso Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            MDNTA = Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            MDNTA = Format(0, "###,###,##0.0")
                            Rs5.Fields("PDCNTAMT").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("ADVREST").Value) = False AndAlso Rs5.Fields("ADVREST").Value <> 0 Then
                            MADVR = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                        Else
                            MADVR = Format(0, "###,###,##0.0")
                            Rs5.Fields("ADVREST").Value = 0
                        End If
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
                        If IsDBNull(Rs5.Fields("OTINA").Value) = False AndAlso Rs5.Fields("OTINA").Value <> 0 Then
                            MINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            MINAA = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTINA").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("OTINB").Value) = False AndAlso Rs5.Fields("OTINB").Value <> 0 Then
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
                        If IsDBNull(Rs5.Fields("OTOUTA").Value) = False AndAlso Rs5.Fields("OTOUTA").Value <> 0 Then
                            MOUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            MOUAA = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTOUTA").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("OTOUTB").Value) = False AndAlso Rs5.Fields("OTOUTB").Value <> 0 Then
                            MOUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                        Else
                            MOUAB = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTOUTB").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False AndAlso Rs5.Fields("UNNETAMT").Value <> 0 Then
                            MINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            MINVNEA = Format(0, "###,###,##0.0")
                            Rs5.Fields("UNNETAMT").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False AndAlso Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            MINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            MINVTXA = Format(0, "###,###,##0.0")
                            Rs5.Fields("UNTAXAMT").Value = 0
                        End If
                        ' A null or zero UNPCNT defaults to 100 and is saved as 100, so the tax
                        ' caption then reads "100.0%".
                        If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                            EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                        Else
                            EUNIP = Format(100, "###,###,##0.0")
                            Rs5.Fields("UNPCNT").Value = 100
                        End If
                        ' ADVUSED and PAIDAMT are not displayed, but they are zeroed when null so
                        ' that the sums below never meet DBNull.
                        If IsDBNull(Rs5.Fields("ADVUSED").Value) = True Then
                            Rs5.Fields("ADVUSED").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("PAIDAMT").Value) = True Then
                            Rs5.Fields("PAIDAMT").Value = 0
                        End If

                        ' Update saves the defaults written above before any amount is computed
                        ' from the fields.
                        Rs5.Update()
                        ' When TXJN is "Y" in either case, UNTAXAMT is left out of the payable;
                        ' otherwise it is added. Example: PSHAMT 10000, PDCNTAMT 500, UNTAXAMT
                        ' 475, ADVREST 2000, OTINA 100, OTOUTA 50 and the rest 0 give MBEPAY 7450
                        ' with TXJN Y and 7925 without.
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value -
                                Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value +
                                Rs5.Fields("OTOUTB").Value)
                            ' BRDPAY is the same sum without the two advance terms, so 9450 or
                            ' 9925 for the figures above.
                            BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value -
                                Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                        Else
                            MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value -
                                Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value +
                                Rs5.Fields("OTOUTB").Value)
                            BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value -
                                Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                        End If

                        ' A negative payable, which arises when advances and deductions exceed the
                        ' shipment amount, is clamped to 0.
                        If MBEPAY > 0 Then
                            MBEPAY = MBEPAY
                        Else
                            MBEPAY = 0
                        End If
                        ' The paid amount is subtracted after the clamp, so TBEPAY itself may go
                        ' negative. For example, MBEPAY 7925 with PPAIDAMT 3000 gives 4925, shown
                        ' as "4,925.0".
                        TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    Else
                        ' In group mode the cheque fields are still read from the row the Seek
                        ' landed on, which is the first row of the group.
                        If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else
                            Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        Text1(0).MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else
                            Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else
                            Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else
                            Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else
                            Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else
                            Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else
                            Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else
                            Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                            Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                        Else
                            Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' The N-prefixed accumulators start from zero for this group. EUNIP is
                        ' blanked because no single invoice percentage is taken from a sum of
                        ' rows.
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
                        ' Requery and Seek return to the first row of the group. If the Seek finds
                        ' nothing, the M-prefixed strings keep whatever values they held before.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA)
                        If Rs5.EOF = False Then
                            ' OFA fixes the group CODE, and the loop stops at the first row whose
                            ' CODE differs or at EOF. Unlike the single-row branch, null amounts
                            ' are not zeroed here, so the sums rely on every field holding a
                            ' number.
                            OFA = Rs5.Fields("CODE").Value
                            Do
                                MFA = Rs5.Fields("CODE").Value
                                ACFA = MFA
                                PKPI = Rs5.Fields("PINUMBER").Value
                                PKBT = Rs5.Fields("PKNO").Value
                                If MFA = OFA Then
                                    NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                    NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                    NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        ' Each row's advance credit is capped at that row's
                                        ' payable before advances. For example, a base of 5000
                                        ' with ADVREST 4000 and ADVUSED 2000 adds 5000 to NADVR,
                                        ' not 6000. The TXJN test again decides whether UNTAXAMT
                                        ' is part of that base.
                                        If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value -
                                            Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value) Then
                                            NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                        Else
                                            NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value -
                                                Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        End If
                                    Else
                                        If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value +
                                            Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value) Then
                                            NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                        Else
                                            NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value +
                                                Rs5.Fields("UNTAXAMT").Value -
                                                Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        End If
                                    End If
                                    ' Deductions, subsidies, net amounts and tax amounts are plain
                                    ' sums across the group.
                                    NINAA = NINAA + Rs5.Fields("OTINA").Value
                                    NINAB = NINAB + Rs5.Fields("OTINB").Value
                                    NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                    NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                    NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                    NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then

                                        MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value -
                                            Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value +
                                            Rs5.Fields("OTOUTB").Value)
                                        BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value -
                                            Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                    Else
                                        MBEPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value -
                                            Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value +
                                            Rs5.Fields("OTOUTB").Value)
                                        BRDPAY = (Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value -
                                            Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value)
                                    End If
                                    ' Each row's payable is clamped at 0 before it is summed, so a
                                    ' row swamped by its own advances cannot lower another row's
                                    ' payable.
                                    If MBEPAY > 0 Then
                                        MBEPAY = MBEPAY
                                    Else
                                        MBEPAY = 0
                                    End If
                                    ' TBEPAY nets off what was already paid, while GBEPAY keeps
                                    ' the gross payable. For example, row payables of 3000 and 0
                                    ' (clamped from -500) with 1000 paid give TBEPAY 2000 and
                                    ' GBEPAY 3000.
                                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                    GBEPAY = GBEPAY + MBEPAY
                                    ' When the loop ends, ACFA, PKPI and PKBT hold the values of
                                    ' the last row of the group.
                                    Rs5.MoveNext()
                                    If Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                            ' Group totals are formatted into the same strings the single-row
                            ' branch fills, so the display code below serves both modes.
                            MPSHA = Format(NPSHA, "###,###,##0.0")
                            MPPAY = Format(NPPAY, "###,###,##0.0")
                            ' No discount percentage is shown for a group, and the deduction and
                            ' subsidy captions are fixed texts, because the rows' own INARMK,
                            ' INBRMK, OUTARMK and OUTBRMK names are not combined.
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

                    ' Rows 0 to 8 are the editable payment inputs: two cheque sets and the invoice
                    ' number. Rows 9 to 18 caption the read-only breakdown, with MDNT, EUNIP and
                    ' the deduction and subsidy names spliced into their text.
                    Label1(0).Text = "票據號碼 1"                        '票據號碼	(14)
                    Label1(1).Text = "付款金額 1"                        '付款金額	(10)
                    Label1(2).Text = "付款銀行 1"                        '付款銀行	(12)
                    Label1(3).Text = "銀行帳號 1"
                    Label1(4).Text = "票據號碼 2"                        '票據號碼	(14)
                    Label1(5).Text = "付款金額 2"                        '付款金額	(10)
                    Label1(6).Text = "付款銀行 2"                        '付款銀行	(12)
                    Label1(7).Text = "銀行帳號 2"
                    Label1(8).Text = "統一發票編號"
                    Label1(9).Text = ">>出貨金額: "
                    Label1(10).Text = "- 折扣: " & MDNT & " "
                    ' For a group EUNIP is empty, so this caption reads "+ 應稅 % :".
                    Label1(11).Text = "+ 應稅 " & EUNIP & "% :"
                    Label1(12).Text = "- 預付款: "
                    Label1(13).Text = "- " & MINRA & ": "
                    Label1(14).Text = "- " & MINRB & ": "
                    Label1(15).Text = "+ " & MOURA & ": "
                    Label1(16).Text = "+ " & MOURB & ": "
                    Label1(17).Text = "- 已付貨款: "
                    Label1(18).Text = "= 應付總額: "
                    ' This uses the same row layout as the CAC view, with rows 300 units apart.
                    ' All nine rows are editable, and each has its hint box at index X+20.
                    For X = 0 To 8
                        Label1(X).Visible = True
                        Label1(X).Top = ScrRate * (300 + X * 300)
                        Label1(X).Left = ScrRate2 * 3700
                        Label1(X).Height = ScrRate * 300
                        Label1(X).Width = ScrRate2 * 1900
                        If X <= 8 Then
                            Text1(X).Enabled = True
                            Text1(X).Enabled = True
                        Else
                            Text1(X).Enabled = False
                        End If
                        Text1(X).Visible = True
                        Text1(X).Top = Label1(X).Top
                        Text1(X).Left = Label1(X).Left + Label1(X).Width
                        Text1(X).Height = ScrRate * 300
                        If X <= 8 Then
                            Text1(X).Width = ScrRate2 * 125 * Text1(X).MaxLength
                            Text1(X + 20).Visible = True
                            Text1(X + 20).Top = Text1(X).Top
                            Text1(X + 20).Left = Text1(X).Left + Text1(X).Width
                            Text1(X + 20).Height = Text1(X).Height
                            Text1(X + 20).Width = ScrRate2 * 9600 - Text1(X + 20).Left
                            Text1(X + 20).Enabled = False
                        Else
                            Text1(X).Width = ScrRate2 * 9600 - Text1(X).Left
                        End If
                    Next
                    ' The hints for rows 0 to 7 describe each field's length limit; Text1(28) is
                    ' blanked, so the invoice number row shows no hint.
                    Text1(20).Text = "最多 14 碼"
                    Text1(21).Text = "請輸數字"
                    Text1(22).Text = "12 碼, 中文只能 6 碼"
                    Text1(23).Text = "14 碼, 中文只能 7 碼"
                    Text1(24).Text = "最多 14 碼"
                    Text1(25).Text = "請輸數字"
                    Text1(26).Text = "12 碼, 中文只能 6 碼"
                    Text1(27).Text = "14 碼, 中文只能 7 碼"
                    Text1(28).Text = ""
                    Text1(29).Visible = True
                    Text1(29).Enabled = False
                    Text1(29).Top = Label1(8).Top + ScrRate * 350
                    Text1(29).Left = ScrRate2 * 4400
                    Text1(29).Height = ScrRate * 300
                    Text1(29).Width = ScrRate2 * 1500
                    ' The caption mirrors the TXJN test used in the arithmetic: tax paid
                    ' separately when Y, tax included otherwise.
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

                    ' SOMP holds the PAIDMRK read before any reset, so a group recorded as "J"
                    ' shows the combined caption even if the user has just switched modes.
                    ' Otherwise SORM decides: "1" shows combined and any other value shows one by
                    ' one.
                    If SOMP = "J" Then
                        Text1(30).Text = "數單一起付"
                    Else
                        If Trim(SORM) = "1" Then
                            Text1(30).Text = "數單一起付"
                        Else
                            Text1(30).Text = "一單一單付"
                        End If
                    End If
                    ' The breakdown labels sit in two columns, odd indexes at 3700 and even ones
                    ' at 6600, and each odd/even pair shares a row. Labels 9 and 10 sit 900 below
                    ' row 8, labels 11 and 12 sit 1500 below, and each later pair steps down 600.
                    ' Every value box starts 1500 to the right of its label and is 1350 wide.
                    For X = 9 To 18
                        Label1(X).Visible = True
                        If X = 9 Or X = 11 Or X = 13 Or X = 15 Or X = 17 Then
                            Label1(X).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (X - 8) * 300
                            Label1(X).Left = ScrRate2 * 3700
                            Label1(X).Width = ScrRate2 * 1500
                            Label1(X).Height = ScrRate * 300
                        End If
                        If X = 10 Or X = 12 Or X = 14 Or X = 16 Or X = 18 Then
                            Label1(X).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (X - 9) * 300
                            Label1(X).Left = ScrRate2 * 6600
                            Label1(X).Width = ScrRate2 * 1500
                            Label1(X).Height = ScrRate * 300
                        End If
                        Text1(X).Visible = True
                        Text1(X).Enabled = False
                        Text1(X).Top = Label1(X).Top
                        Text1(X).Left = Label1(X).Left + ScrRate2 * 1500
                        Text1(X).Height = ScrRate * 300
                        Text1(X).Width = ScrRate2 * 1350
                    Next

                    ' Boxes 9 to 18 follow the label order: shipment, discount, tax, advances, two
                    ' deductions, two subsidies, paid, and the remaining payable CBEPAY.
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

                    ' Focus moves to the first cheque number box.
                    Text1(0).Focus()
                Else
                    ' When the user kept the conflicting payment modes, nothing is displayed and
                    ' focus returns to the list.
                    List2.Focus()
                End If
            End If
        End If
    End Sub
End Class
