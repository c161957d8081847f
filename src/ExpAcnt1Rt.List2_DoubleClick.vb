' Handles a double-click on List2 by loading the matching Rs5 record and laying out the form's
' paired Label1n and Text1n controls from it. The record is found through the key at the same
' position in List1. When ExpTableStru.PRTFORM is "CAC", it shows that record's invoice and fee
' fields, with eleven editable boxes and five read-only totals, and then returns. Otherwise it
' takes the record's CODE as a group key and may offer to clear the group's payment fields or mark
' its rows with CHOS1. It then fills payment inputs and a summary of amounts, for the first row
' alone when SORM is "2" and for the whole group otherwise. Each group walk relies on Seek over
' the CODE index, which keeps rows with one code next to each other.
Imports System
Imports System.Data.SqlClient
Imports System.Object
Imports System.Windows.Forms
Imports adodb
Imports Microsoft.Office.Interop

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sizing and record lookup run before the mode test, so both the "CAC" view and the payment
    ''' view use the same full-size form.
    ''' </summary>
    Private Sub List2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.DoubleClick

        ' Both offsets multiply by 0, which pins the form to the top-left corner. The size is 9600
        ' by 7200 layout units, scaled by ScrRate2 horizontally and ScrRate vertically.
        Me.Top = QuareTecMdl01.ScrRate * 0
        Me.Left = QuareTecMdl01.ScrRate2 * 0
        Me.Height = QuareTecMdl01.ScrRate * 7200
        Me.Width = QuareTecMdl01.ScrRate2 * 9600

        ' List1 stays hidden but is still read. The code expects it to hold a key at the same
        ' index as each visible List2 entry.
        List1.Visible = False
        List2.Visible = True

        ' Q1 is reused as the index of each layout loop below. It builds control names such as
        ' "Label1" & Q1.
        Dim Q1 As Integer

        ' The "CAC" mode is handled entirely inside this block. It ends with Exit Sub, so none of
        ' the payment logic further down runs for it.
        If ExpTableStru.PRTFORM = "CAC" Then

            ' Copying the index moves List1 to the parallel entry, so that List1.Text gives the
            ' record key for the clicked row.
            List1.SelectedIndex = List2.SelectedIndex

            ' Val takes the leading number of the text and ignores anything after it. The number
            ' is then placed into the ITMREC criteria as quoted text.
            PiRec = Val(List1.Text)
            ' Requery reloads Rs5 so that Find sees current data. The final argument 1 makes Find
            ' start from the first record and search forward.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            ' EOF after Find means no ITMREC matched. The empty Then branch leaves the controls as
            ' they were before the click.
            If Rs5.EOF Then
            Else
                ' These captions name the invoice and fee fields that Text10 to Text115 show in
                ' this view.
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

                ' Each field follows the same pattern: a null column becomes an empty box rather
                ' than raising an error on assignment. The matching Text12n box then receives an
                ' input hint.
                If IsDBNull(Rs5!UNPCNT) = False Then
                    Text10.Text = Rs5!UNPCNT
                Else
                    Text10.Text = ""
                End If
                ' MaxLength limits what the user can type. The loop below separately sets the box
                ' width from the same number.
                Text10.MaxLength = 6
                Text120.Text = "請輸數字, 不要輸 % "

                If IsDBNull(Rs5!UNNETAMT) = False Then
                    Text11.Text = Rs5!UNNETAMT
                Else
                    Text11.Text = ""
                End If
                Text11.MaxLength = 10
                Text121.Text = "請輸數字"

                If IsDBNull(Rs5!TFRMRK) = False Then
                    Text12.Text = Rs5!TFRMRK
                Else
                    Text12.Text = ""
                End If
                Text12.MaxLength = 2
                Text122.Text = "不要開發票者輸入 N 要開時保持空白"

                If IsDBNull(Rs5!INARMK) = False Then
                    Text13.Text = Rs5!INARMK
                Else
                    Text13.Text = ""
                End If
                Text13.MaxLength = 10
                Text123.Text = "英文可輸10字, 中文只能 5 字"

                If IsDBNull(Rs5!OTINA) = False Then
                    Text14.Text = Rs5!OTINA
                Else
                    Text14.Text = ""
                End If
                Text14.MaxLength = 10
                Text124.Text = "請輸數字"

                If IsDBNull(Rs5!INBRMK) = False Then
                    Text15.Text = Rs5!INBRMK
                Else
                    Text15.Text = ""
                End If
                Text15.MaxLength = 10
                Text125.Text = "英文可輸10字, 中文只能 5 字"

                If IsDBNull(Rs5!OTINB) = False Then
                    Text16.Text = Rs5!OTINB
                Else
                    Text16.Text = ""
                End If
                Text16.MaxLength = 10
                Text126.Text = "請輸數字"

                If IsDBNull(Rs5!OUTARMK) = False Then
                    Text17.Text = Rs5!OUTARMK
                Else
                    Text17.Text = ""
                End If
                Text17.MaxLength = 10
                Text127.Text = "英文可輸10字, 中文只能 5 字"

                If IsDBNull(Rs5!OTOUTA) = False Then
                    Text18.Text = Rs5!OTOUTA
                Else
                    Text18.Text = ""
                End If
                Text18.MaxLength = 10
                Text128.Text = "請輸數字"

                If IsDBNull(Rs5!OUTBRMK) = False Then
                    Text19.Text = Rs5!OUTBRMK
                Else
                    Text19.Text = ""
                End If
                Text19.MaxLength = 10
                Text129.Text = "英文可輸10字, 中文只能 5 字"

                If IsDBNull(Rs5!OTOUTB) = False Then
                    Text110.Text = Rs5!OTOUTB
                Else
                    Text110.Text = ""
                End If
                Text110.MaxLength = 10
                Text130.Text = "請輸數字"

                If IsDBNull(Rs5!PSHAMT) = False Then
                    Text111.Text = Rs5!PSHAMT
                Else
                    Text111.Text = ""
                End If

                ' The discount text is shown only when both DSCNT and PDCNTAMT are present. For
                ' example, 5 and 50 appear as "5  =  50".
                If IsDBNull(Rs5!DSCNT) = False And IsDBNull(Rs5!PDCNTAMT) = False Then
                    Text112.Text = Rs5!DSCNT & "  =  " & Rs5!PDCNTAMT
                Else
                    Text112.Text = ""
                End If

                ' UNNETAMT is shown twice: once in editable Text11 and once in Text113, which the
                ' loop below disables.
                If IsDBNull(Rs5!UNNETAMT) = False Then
                    Text113.Text = Rs5!UNNETAMT
                Else
                    Text113.Text = ""
                End If

                If IsDBNull(Rs5!UNTAXAMT) = False Then
                    Text114.Text = Rs5!UNTAXAMT
                Else
                    Text114.Text = ""
                End If

                If IsDBNull(Rs5!UNINVAMT) = False Then
                    Text115.Text = Rs5!UNINVAMT
                Else
                    Text115.Text = ""
                End If

                ' Rows 0 to 15 are stacked 300 units apart starting at 300, so row 0 sits at 300
                ' and row 15 at 4800, each times ScrRate.
                For Q1 = 0 To 15
                    ' MaxLen repeats the MaxLength values set above, so each box is as wide as its
                    ' character limit. Rows 11 to 15 get 0 because they take the remaining width
                    ' instead.
                    If Q1 = 1 Or Q1 = 3 Or Q1 = 4 Or
                       Q1 = 5 Or Q1 = 6 Or Q1 = 7 Or
                       Q1 = 8 Or Q1 = 9 Or Q1 = 10 Then MaxLen = 10
                    If Q1 = 0 Then MaxLen = 6
                    If Q1 = 2 Then MaxLen = 2
                    If Q1 = 11 Or Q1 = 12 Or Q1 = 13 Or Q1 = 14 Or Q1 = 15 Then MaxLen = 0

                    ' AutoSize is turned off so that the fixed Width and Height below are applied
                    ' instead of sizes computed from the text.
                    Me.Controls("Label1" & Q1).AutoSize = False
                    Me.Controls("Label1" & Q1).Visible = True
                    Me.Controls("Label1" & Q1).Top = QuareTecMdl01.ScrRate * (300 + Q1 * 300)
                    Me.Controls("Label1" & Q1).Left = QuareTecMdl01.ScrRate2 * 3700
                    Me.Controls("Label1" & Q1).Height = QuareTecMdl01.ScrRate * 300
                    Me.Controls("Label1" & Q1).Width = QuareTecMdl01.ScrRate2 * 1900

                    ' Only rows 0 to 10 accept input. Rows 11 to 15 hold totals and are shown
                    ' read-only.
                    If Q1 <= 10 Then
                        Me.Controls("Text1" & Q1).Enabled = True
                    Else
                        Me.Controls("Text1" & Q1).Enabled = False
                    End If
                    Me.Controls("Text1" & Q1).Visible = True
                    Me.Controls("Text1" & Q1).Top = Me.Controls("Label1" & Q1).Top
                    Me.Controls("Text1" & Q1).Left = Me.Controls("Label1" & Q1).Left + Me.Controls("Label1" & Q1).Width
                    Me.Controls("Text1" & Q1).Height = QuareTecMdl01.ScrRate * 300

                    ' An editable box is 125 units wide per allowed character; for example, MaxLen
                    ' 10 gives 1250 units times ScrRate2.
                    If Q1 <= 10 Then
                        Me.Controls("Text1" & Q1).Width = QuareTecMdl01.ScrRate2 * 125 * MaxLen
                        ' In VB, + binds tighter than &, so Q1 + 20 is added before joining. Q1 =
                        ' 3 therefore names "Text123", the hint box to the right of Text13.
                        Me.Controls("Text1" & Q1 + 20).Visible = True
                        Me.Controls("Text1" & Q1 + 20).Top = Me.Controls("Text1" & Q1).Top
                        Me.Controls("Text1" & Q1 + 20).Left = Me.Controls("Text1" & Q1).Left + Me.Controls("Text1" & Q1).Width
                        Me.Controls("Text1" & Q1 + 20).Height = Me.Controls("Text1" & Q1).Height
                        ' The hint box stretches from its left edge to the 9600-unit right edge of
                        ' the form. It is disabled, so it only displays the hint text.
                        Me.Controls("Text1" & Q1 + 20).Width = QuareTecMdl01.ScrRate2 * 9600 - Me.Controls("Text1" & Q1 + 20).Left
                        Me.Controls("Text1" & Q1 + 20).Enabled = False
                    Else
                        Me.Controls("Text1" & Q1).Width = QuareTecMdl01.ScrRate2 * 9600 - Me.Controls("Text1" & Q1).Left
                    End If
                Next
                Text10.Focus()
            End If
            Exit Sub
        End If

        ' The payment view uses the same List1 lookup as the "CAC" view.
        List1.SelectedIndex = List2.SelectedIndex

        PiRec = Val(List1.Text)

        Rs5.Requery()
        Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)

        ' If no record has this ITMREC, the handler stops and leaves the form unchanged apart from
        ' the resizing above.
        If Rs5.EOF Then
            Exit Sub
        End If

        ' The record's CODE becomes the group key. Every later Seek and every loop over matching
        ' rows uses it.
        ExpTableStru.MFA = Rs5!CODE
        SOMP = Trim(Rs5!PAIDMRK)

        ' NOSAME is "Y" only for the two conflicting pairs: PAIDMRK "J" with OSORM "2", and
        ' PAIDMRK "S" with OSORM "1". Any other pair continues straight to the print prompt.
        If SOMP = "J" And Trim(OSORM) = "2" Then
            NOSAME = "Y"
        Else
            If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                NOSAME = "Y"
            Else
                NOSAME = "N"
            End If
        End If
        ' On a conflict, the message explains that switching payment style resets the recorded
        ' payment amounts to 0, and the user must confirm.
        If NOSAME = "Y" Then
            If SOMP = "J" And Trim(OSORM) = "2" Then
                MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            End If
            If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
            End If
            ' MsgBoxRight right-aligns the message text, and YesNo limits the reply to Yes or No.
            STYLE = MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo
            MSGREPLY = MsgBox(MSG, STYLE)
            ' Yes walks every row of the group and clears its paid amount, check amounts and
            ' marks. Each row is saved with Update before MoveNext.
            If MSGREPLY = MsgBoxResult.Yes Then
                ' Requery discards the current position, so Index must be set to "CODE" before
                ' Seek can find the first row with that code.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    Do While True
                        ' The walk stops at the first row whose CODE differs or at EOF. This
                        ' touches the whole group only because the CODE index keeps equal codes
                        ' together.
                        If Rs5!CODE = ExpTableStru.MFA Then
                            Rs5!PPAIDAMT = 0
                            Rs5!SENDMRK = ""
                            Rs5!PAIDMRK = ""
                            Rs5!CHKAMT = 0
                            Rs5!CHKAM2 = 0
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                End If
                ' After the reset, the flow continues as if there had been no conflict. Clearing
                ' SOMP makes the payment-style box further down depend on SORM alone.
                NOSAME = "N"
                SOMP = ""
            Else
                ' No keeps NOSAME at "Y". The handler then skips all remaining loading and only
                ' returns focus to List2.
                NOSAME = "Y"
            End If
        End If

        If NOSAME = "N" Then
            ' This prompt sets CHOS1 on every row of the group: "*" for Yes and empty for No. Each
            ' row is saved as it is visited.
            MSG = "你是否要將這張付款明細印出來 !!"
            STYLE = MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo
            MSGREPLY = MsgBox(MSG, STYLE)
            If MSGREPLY = MsgBoxResult.Yes Then
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    Do While True
                        If Rs5!CODE = ExpTableStru.MFA Then
                            Rs5!CHOS1 = "*"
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
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    Do While True
                        If Rs5!CODE = ExpTableStru.MFA Then
                            Rs5!CHOS1 = ""
                            Rs5.Update()
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                End If
            End If
            ' Seek repositions on the group's first row after the marking loops left the cursor
            ' past the group.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
            ' TBEPAY collects the amount still owed: MBEPAY minus PPAIDAMT for one row, or summed
            ' over the group.
            TBEPAY = 0
            ' SORM "2" shows the first row of the group by itself. Any other SORM fills the inputs
            ' from the first row but sums the amounts over the whole group.
            If Trim(SORM) = "2" Then
                ' ACFA, PKPI and PKBT keep the code, PINUMBER and PKNO of the shown row in
                ' variables declared outside this method, for use elsewhere in the form.
                ACFA = Rs5!CODE
                PKPI = Rs5!PINUMBER
                PKBT = Rs5!PKNO
                If IsDBNull(Rs5!CHKNBR) = False Then
                    Text10.Text = Rs5!CHKNBR
                    ' Each O-prefixed variable keeps the value as it was loaded. A null becomes ""
                    ' for text and 0 for amounts.
                    OCHKN = Rs5!CHKNBR
                Else
                    Text10.Text = ""
                    OCHKN = ""
                End If
                Text10.MaxLength = 14

                If IsDBNull(Rs5!CHKAMT) = False Then
                    Text11.Text = Rs5!CHKAMT
                    OCHKA = Rs5!CHKAMT
                Else
                    Text11.Text = ""
                    OCHKA = 0
                End If
                Text11.MaxLength = 10

                If IsDBNull(Rs5!CHKBNK) = False Then
                    Text12.Text = Rs5!CHKBNK
                    OCHKB = Rs5!CHKBNK
                Else
                    Text12.Text = ""
                    OCHKB = ""
                End If
                Text12.MaxLength = 12

                If IsDBNull(Rs5!CHKACNT) = False Then
                    Text13.Text = Rs5!CHKACNT
                    OCHKC = Rs5!CHKACNT
                Else
                    Text13.Text = ""
                    OCHKC = ""
                End If
                Text13.MaxLength = 14
                If IsDBNull(Rs5!CHKNB2) = False Then
                    Text14.Text = Rs5!CHKNB2
                    OCHKN2 = Rs5!CHKNB2
                Else
                    Text14.Text = ""
                    OCHKN2 = ""
                End If
                Text14.MaxLength = 14
                If IsDBNull(Rs5!CHKAM2) = False Then
                    Text15.Text = Rs5!CHKAM2
                    OCHKA2 = Rs5!CHKAM2
                Else
                    Text15.Text = ""
                    OCHKA2 = 0
                End If
                Text15.MaxLength = 10

                If IsDBNull(Rs5!CHKBN2) = False Then
                    Text16.Text = Rs5!CHKBN2
                    OCHKB2 = Rs5!CHKBN2
                Else
                    Text16.Text = ""
                    OCHKB2 = ""
                End If
                Text16.MaxLength = 12

                If IsDBNull(Rs5!CHKACN2) = False Then
                    Text17.Text = Rs5!CHKACN2
                    OCHKC2 = Rs5!CHKACN2
                Else
                    Text17.Text = ""
                    OCHKC2 = ""
                End If
                Text17.MaxLength = 14

                If IsDBNull(Rs5!UNIVNBR) = False Then
                    Text18.Text = Rs5!UNIVNBR
                Else
                    Text18.Text = ""
                End If
                Text18.MaxLength = 15

                ' A null or zero amount is written back as 0 and saved by the Update below, so the
                ' sums that follow read numbers. UNTAXAMT is handled the same way, so the
                ' formulas read a number.
                If IsDBNull(Rs5!PSHAMT) = False AndAlso Rs5!PSHAMT <> 0 Then
                    ' The format "###,###,##0.0" groups thousands and keeps one decimal. For
                    ' example, 1234567.89 shows as "1,234,567.9", and 0 shows as "0.0".
                    MPSHA = Format(Rs5!PSHAMT, "###,###,##0.0")
                Else
                    MPSHA = Format(CDbl(0), "###,###,##0.0")
                    Rs5!PSHAMT = 0
                End If
                If IsDBNull(Rs5!PPAIDAMT) = False AndAlso Rs5!PPAIDAMT <> 0 Then
                    MPPAY = Format(Rs5!PPAIDAMT, "###,###,##0.0")
                Else
                    MPPAY = Format(CDbl(0), "###,###,##0.0")
                    Rs5!PPAIDAMT = 0
                End If
                If IsDBNull(Rs5!DSCNT) = False AndAlso Rs5!DSCNT <> 0 Then
                    ' The discount shows as a percentage with one or two decimals, so 5 becomes
                    ' "5.0%" and 2.25 becomes "2.25%". A zero discount shows as an empty string.
                    MDNT = Format(Rs5!DSCNT, "#0.0#") & "%"
                Else
                    MDNT = ""
                    Rs5!DSCNT = 0
                End If
                If IsDBNull(Rs5!PDCNTAMT) = False AndAlso Rs5!PDCNTAMT <> 0 Then
                    MDNTA = Format(Rs5!PDCNTAMT, "###,###,##0.0")
                Else
                    MDNTA = Format(CDbl(0), "###,###,##0.0")
                    Rs5!PDCNTAMT = 0
                End If

                If IsDBNull(Rs5!ADVREST) = False AndAlso Rs5!ADVREST <> 0 Then
                    MADVR = Format(Rs5!ADVREST, "###,###,##0.0")
                Else
                    MADVR = Format(CDbl(0), "###,###,##0.0")
                    Rs5!ADVREST = 0
                End If

                ' The names of the two deductions and two additions are text, so a null name
                ' becomes empty and nothing is written back.
                If IsDBNull(Rs5!INARMK) = False Then
                    MINRA = Rs5!INARMK
                Else
                    MINRA = ""
                End If
                If IsDBNull(Rs5!INBRMK) = False Then
                    MINRB = Rs5!INBRMK
                Else
                    MINRB = ""
                End If

                If IsDBNull(Rs5!OTINA) = False AndAlso Rs5!OTINA <> 0 Then
                    MINAA = Format(Rs5!OTINA, "###,###,##0.0")
                Else
                    MINAA = Format(CDbl(0), "###,###,##0.0")
                    Rs5!OTINA = 0
                End If
                If IsDBNull(Rs5!OTINB) = False AndAlso Rs5!OTINB <> 0 Then
                    MINAB = Format(Rs5!OTINB, "###,###,##0.0")
                Else
                    MINAB = Format(CDbl(0), "###,###,##0.0")
                    Rs5!OTINB = 0
                End If

                If IsDBNull(Rs5!OUTARMK) = False Then
                    MOURA = Rs5!OUTARMK
                Else
                    MOURA = ""
                End If
                If IsDBNull(Rs5!OUTBRMK) = False Then
                    MOURB = Rs5!OUTBRMK
                Else
                    MOURB = ""
                End If

                If IsDBNull(Rs5!OTOUTA) = False AndAlso Rs5!OTOUTA <> 0 Then
                    MOUAA = Format(Rs5!OTOUTA, "###,###,##0.0")
                Else
                    MOUAA = Format(CDbl(0), "###,###,##0.0")
                    Rs5!OTOUTA = 0
                End If

                If IsDBNull(Rs5!OTOUTB) = False AndAlso Rs5!OTOUTB <> 0 Then
                    MOUAB = Format(Rs5!OTOUTB, "###,###,##0.0")
                Else
                    MOUAB = Format(CDbl(0), "###,###,##0.0")
                    Rs5!OTOUTB = 0
                End If

                If IsDBNull(Rs5!UNNETAMT) = False AndAlso Rs5!UNNETAMT <> 0 Then
                    MINVNEA = Format(Rs5!UNNETAMT, "###,###,##0.0")
                Else
                    MINVNEA = Format(CDbl(0), "###,###,##0.0")
                    Rs5!UNNETAMT = 0
                End If
                If IsDBNull(Rs5!UNTAXAMT) = False AndAlso Rs5!UNTAXAMT <> 0 Then
                    MINVTXA = Format(Rs5!UNTAXAMT, "###,###,##0.0")
                Else
                    MINVTXA = Format(CDbl(0), "###,###,##0.0")
                    Rs5!UNTAXAMT = 0
                End If

                ' A missing or zero UNPCNT defaults to 100, which shows as "100.0", and the 100 is
                ' written back to the record.
                If IsDBNull(Rs5!UNPCNT) = False AndAlso Rs5!UNPCNT <> 0 Then
                    EUNIP = Format(Rs5!UNPCNT, "###,###,##0.0")
                Else
                    EUNIP = Format(CDbl(100), "###,###,##0.0")
                    Rs5!UNPCNT = 100
                End If

                ' ADVUSED feeds the amount-due formula, so it is defaulted to 0 as well. PAIDAMT
                ' is defaulted too but is not read further in this method.
                If IsDBNull(Rs5!ADVUSED) Then Rs5!ADVUSED = 0
                If IsDBNull(Rs5!PAIDAMT) Then Rs5!PAIDAMT = 0
                ' Update saves all the zero and 100 defaults set above, so the record keeps them
                ' even if the user changes nothing else.
                Rs5.Update()

                ' When TXJN is "Y" (either case), UNTAXAMT is left out of the amount due. For
                ' example, with PSHAMT 1000, PDCNTAMT 50, ADVREST 100, ADVUSED 0, OTINA 20 and
                ' OTOUTA 10, MBEPAY is 840, and it becomes 887.5 if UNTAXAMT 47.5 is included.
                If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                    MBEPAY = Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!ADVREST - Rs5!ADVUSED -
                             Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                    ' BRDPAY is the same sum without the ADVREST and ADVUSED terms.
                    BRDPAY = Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                Else
                    MBEPAY = Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!ADVREST - Rs5!ADVUSED -
                             Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                    BRDPAY = Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                End If
                ' A negative amount due is raised to 0, so advances larger than the charges never
                ' produce a credit in MBEPAY.
                If MBEPAY > 0 Then
                    MBEPAY = MBEPAY
                Else
                    MBEPAY = 0
                End If
                ' PPAIDAMT is subtracted after the raise to 0, so TBEPAY itself can go negative.
                ' For example, with MBEPAY 840 and PPAIDAMT 900, TBEPAY is -60.
                TBEPAY = TBEPAY + MBEPAY - Rs5!PPAIDAMT
                CBEPAY = Format(TBEPAY, "###,###,##0.0")
            Else
                ' In the group view, the check and invoice inputs come from the first row of the
                ' group, the same as in the single-row view.
                If IsDBNull(Rs5!CHKNBR) = False Then
                    Text10.Text = Rs5!CHKNBR
                    OCHKN = Rs5!CHKNBR
                Else
                    Text10.Text = ""
                    OCHKN = ""
                End If
                Text10.MaxLength = 14

                If IsDBNull(Rs5!CHKAMT) = False Then
                    Text11.Text = Rs5!CHKAMT
                    OCHKA = Rs5!CHKAMT
                Else
                    Text11.Text = ""
                    OCHKA = 0
                End If
                Text11.MaxLength = 10

                If IsDBNull(Rs5!CHKBNK) = False Then
                    Text12.Text = Rs5!CHKBNK
                    OCHKB = Rs5!CHKBNK
                Else
                    Text12.Text = ""
                    OCHKB = ""
                End If
                Text12.MaxLength = 12

                If IsDBNull(Rs5!CHKACNT) = False Then
                    Text13.Text = Rs5!CHKACNT
                    OCHKC = Rs5!CHKACNT
                Else
                    Text13.Text = ""
                    OCHKC = ""
                End If
                Text13.MaxLength = 14

                If IsDBNull(Rs5!CHKNB2) = False Then
                    Text14.Text = Rs5!CHKNB2
                    OCHKN2 = Rs5!CHKNB2
                Else
                    Text14.Text = ""
                    OCHKN2 = ""
                End If
                Text14.MaxLength = 14
                If IsDBNull(Rs5!CHKAM2) = False Then
                    Text15.Text = Rs5!CHKAM2
                    OCHKA2 = Rs5!CHKAM2
                Else
                    Text15.Text = ""
                    OCHKA2 = 0
                End If
                Text15.MaxLength = 10

                If IsDBNull(Rs5!CHKBN2) = False Then
                    Text16.Text = Rs5!CHKBN2
                    OCHKB2 = Rs5!CHKBN2
                Else
                    Text16.Text = ""
                    OCHKB2 = ""
                End If
                Text16.MaxLength = 12

                If IsDBNull(Rs5!CHKACN2) = False Then
                    Text17.Text = Rs5!CHKACN2
                    OCHKC2 = Rs5!CHKACN2
                Else
                    Text17.Text = ""
                    OCHKC2 = ""
                End If
                Text17.MaxLength = 14

                If IsDBNull(Rs5!UNIVNBR) = False Then
                    Text18.Text = Rs5!UNIVNBR
                Else
                    Text18.Text = ""
                End If
                Text18.MaxLength = 15

                ' Every accumulator is reset, so the totals describe only the group being opened
                ' by this click.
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
                ' EUNIP is empty here because each row has its own UNPCNT. The tax caption then
                ' shows no percentage.
                EUNIP = ""
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = False Then
                    ' OFA holds the starting code. Because MFA is reassigned from each row, the
                    ' test below compares each row's code with that starting code.
                    OFA = Rs5!CODE
                    Do While True
                        ExpTableStru.MFA = Rs5!CODE
                        ACFA = ExpTableStru.MFA
                        PKPI = Rs5!PINUMBER
                        PKBT = Rs5!PKNO
                        ' The loop reads one row per pass and ends at EOF or at the first row with
                        ' a different CODE.
                        If ExpTableStru.MFA = OFA Then
                            NPSHA = NPSHA + Rs5!PSHAMT
                            NPPAY = NPPAY + Rs5!PPAIDAMT
                            NDNTA = NDNTA + Rs5!PDCNTAMT
                            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                ' The advance counted for a row is capped at that row's chargeable
                                ' total. For example, advances of 1000 against a total of 880 add
                                ' only 880 to NADVR.
                                If Rs5!ADVREST + Rs5!ADVUSED <= Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB Then
                                    NADVR = NADVR + Rs5!ADVREST + Rs5!ADVUSED
                                Else
                                    NADVR = NADVR + Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                                End If
                            Else
                                If Rs5!ADVREST + Rs5!ADVUSED <= Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB Then
                                    NADVR = NADVR + Rs5!ADVREST + Rs5!ADVUSED
                                Else
                                    NADVR = NADVR + Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                                End If
                            End If
                            NINAA = NINAA + Rs5!OTINA
                            NINAB = NINAB + Rs5!OTINB
                            NOUAA = NOUAA + Rs5!OTOUTA
                            NOUAB = NOUAB + Rs5!OTOUTB
                            NINVNEA = NINVNEA + Rs5!UNNETAMT
                            NINVTXA = NINVTXA + Rs5!UNTAXAMT
                            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                ' MBEPAY is computed per row and raised to 0 before it is summed.
                                ' One row with a negative amount therefore cannot reduce what the
                                ' other rows owe.
                                MBEPAY = Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!ADVREST - Rs5!ADVUSED -
                                         Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                                BRDPAY = Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                            Else
                                MBEPAY = Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!ADVREST - Rs5!ADVUSED -
                                         Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                                BRDPAY = Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OTOUTB
                            End If
                            If MBEPAY > 0 Then
                                MBEPAY = MBEPAY
                            Else
                                MBEPAY = 0
                            End If
                            ' TBEPAY subtracts each row's PPAIDAMT, while GBEPAY keeps the gross
                            ' total of amounts due before any payment.
                            TBEPAY = TBEPAY + MBEPAY - Rs5!PPAIDAMT
                            GBEPAY = GBEPAY + MBEPAY
                            Rs5.MoveNext()
                            If Rs5.EOF Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop

                    ' Group totals are formatted the same way as the single-row values, so the
                    ' summary boxes below work for either view.
                    MPSHA = Format(NPSHA, "###,###,##0.0")
                    MPPAY = Format(NPPAY, "###,###,##0.0")
                    MDNT = ""
                    MDNTA = Format(NDNTA, "###,###,##0.0")
                    MADVR = Format(NADVR, "###,###,##0.0")

                    ' The individual deduction and addition names differ between rows, so the
                    ' group view uses fixed captions instead.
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

            ' Rows 0 to 8 become the payment inputs: two checks, each with a number, amount, bank
            ' and account, followed by the invoice number.
            Label10.Text = "票據號碼 1"
            Label11.Text = "付款金額 1"
            Label12.Text = "付款銀行 1"
            Label13.Text = "銀行帳號 1"
            Label14.Text = "票據號碼 2"
            Label15.Text = "付款金額 2"
            Label16.Text = "付款銀行 2"
            Label17.Text = "銀行帳號 2"
            Label18.Text = "統一發票編號"
            ' The captions from Label19 to Label118 carry the signs of the amount-due formula, so
            ' the summary reads as a sum down to the total.
            Label19.Text = ">>出貨金額: "
            Label110.Text = "- 折扣: " & MDNT & " "
            Label111.Text = "+ 應稅 " & EUNIP & "% :"
            Label112.Text = "- 預付款: "
            Label113.Text = "- " & MINRA & ": "
            Label114.Text = "- " & MINRB & ": "
            Label115.Text = "+ " & MOURA & ": "
            Label116.Text = "+ " & MOURB & ": "
            Label117.Text = "- 已付貨款: "
            Label118.Text = "= 應付總額: "

            ' MaxLen mirrors the MaxLength values set earlier: 14 for check numbers and accounts,
            ' 10 for amounts, 12 for banks and 15 for the invoice number. For example, 14 gives a
            ' box 1750 units wide.
            For Q1 = 0 To 8
                If Q1 = 0 Or Q1 = 3 Or Q1 = 4 Or Q1 = 7 Then MaxLen = 14
                If Q1 = 1 Or Q1 = 5 Then MaxLen = 10
                If Q1 = 8 Then MaxLen = 15
                If Q1 = 2 Or Q1 = 6 Then MaxLen = 12

                Me.Controls("Label1" & Q1).Visible = True
                Me.Controls("Label1" & Q1).Top = QuareTecMdl01.ScrRate * (300 + Q1 * 300)
                Me.Controls("Label1" & Q1).Left = QuareTecMdl01.ScrRate2 * 3700
                Me.Controls("Label1" & Q1).Height = QuareTecMdl01.ScrRate * 300
                Me.Controls("Label1" & Q1).Width = QuareTecMdl01.ScrRate2 * 1900
                ' Within 0 To 8, the Q1 <= 8 test holds on every pass, so each input is enabled
                ' and gets its hint box from Text120 to Text128.
                If Q1 <= 8 Then
                    Me.Controls("Text1" & Q1).Enabled = True
                Else
                    Me.Controls("Text1" & Q1).Enabled = False
                End If
                Me.Controls("Text1" & Q1).Visible = True
                Me.Controls("Text1" & Q1).Top = Me.Controls("Label1" & Q1).Top
                Me.Controls("Text1" & Q1).Left = Me.Controls("Label1" & Q1).Left + Me.Controls("Label1" & Q1).Width
                Me.Controls("Text1" & Q1).Height = QuareTecMdl01.ScrRate * 300

                If Q1 <= 8 Then
                    Me.Controls("Text1" & Q1).Width = QuareTecMdl01.ScrRate2 * 125 * MaxLen
                    Me.Controls("Text1" & Q1 + 20).Visible = True
                    Me.Controls("Text1" & Q1 + 20).Top = Me.Controls("Text1" & Q1).Top
                    Me.Controls("Text1" & Q1 + 20).Left = Me.Controls("Text1" & Q1).Left + Me.Controls("Text1" & Q1).Width
                    Me.Controls("Text1" & Q1 + 20).Height = Me.Controls("Text1" & Q1).Height
                    Me.Controls("Text1" & Q1 + 20).Width = QuareTecMdl01.ScrRate2 * 9600 - Me.Controls("Text1" & Q1 + 20).Left
                    Me.Controls("Text1" & Q1 + 20).Enabled = False
                Else
                    Me.Controls("Text1" & Q1).Width = QuareTecMdl01.ScrRate2 * 9600 - Me.Controls("Text1" & Q1).Left
                End If
            Next

            ' The hints tell the user how many characters each field takes and how many of them
            ' may be Chinese. For example, 12 characters allow 6 Chinese ones.
            Text120.Text = "最多 14 碼"
            Text121.Text = "請輸數字"
            Text122.Text = "12 碼, 中文只能 6 碼"
            Text123.Text = "14 碼, 中文只能 7 碼"
            Text124.Text = "最多 14 碼"
            Text125.Text = "請輸數字"
            Text126.Text = "12 碼, 中文只能 6 碼"
            Text127.Text = "14 碼, 中文只能 7 碼"
            Text128.Text = ""

            ' Text129 and Text130 are no longer used as hint boxes. They become read-only status
            ' boxes side by side, 350 units below the invoice row.
            Text129.Visible = True
            Text129.Enabled = False
            Text129.Top = Label18.Top + QuareTecMdl01.ScrRate * 350
            Text129.Left = QuareTecMdl01.ScrRate2 * 4400
            Text129.Height = QuareTecMdl01.ScrRate * 300
            Text129.Width = QuareTecMdl01.ScrRate2 * 1500
            ' Text129 shows the same TXJN choice that decided whether UNTAXAMT counts toward the
            ' amount due.
            If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                Text129.Text = "應稅分開付"
            Else
                Text129.Text = "應稅一起付"
            End If

            Text130.Visible = True
            Text130.Enabled = False
            Text130.Top = Label18.Top + QuareTecMdl01.ScrRate * 350
            Text130.Left = QuareTecMdl01.ScrRate2 * 7300
            Text130.Height = QuareTecMdl01.ScrRate * 300
            Text130.Width = QuareTecMdl01.ScrRate2 * 1500
            ' Text130 shows the combined-payment text when PAIDMRK was "J" or when SORM is "1",
            ' and the per-order text otherwise. SOMP is empty here if the reset above ran.
            If SOMP = "J" Then
                Text130.Text = "數單一起付"
            Else
                If Trim(SORM) = "1" Then
                    Text130.Text = "數單一起付"
                Else
                    Text130.Text = "一單一單付"
                End If
            End If

            ' Summary rows are laid out in two columns. Odd Q1 values go in the left column at
            ' 3700 and even ones in the right column at 6600.
            For Q1 = 9 To 18
                Me.Controls("Label1" & Q1).Visible = True
                If Q1 = 9 Or Q1 = 11 Or Q1 = 13 Or Q1 = 15 Or Q1 = 17 Then
                    ' For odd Q1 the offset is (Q1 - 8) * 300, and for even Q1 it is (Q1 - 9) *
                    ' 300, so each pair shares a line. For example, Q1 = 9 and 10 both sit 900
                    ' units below Label18, and Q1 = 17 and 18 sit 2700 below.
                    Me.Controls("Label1" & Q1).Top = Label18.Top + QuareTecMdl01.ScrRate * 600 + QuareTecMdl01.ScrRate * (Q1 - 8) * 300
                    Me.Controls("Label1" & Q1).Left = QuareTecMdl01.ScrRate2 * 3700
                    Me.Controls("Label1" & Q1).Width = QuareTecMdl01.ScrRate2 * 1500
                    Me.Controls("Label1" & Q1).Height = QuareTecMdl01.ScrRate * 300
                End If
                If Q1 = 10 Or Q1 = 12 Or Q1 = 14 Or Q1 = 16 Or Q1 = 18 Then
                    Me.Controls("Label1" & Q1).Top = Label18.Top + QuareTecMdl01.ScrRate * 600 + QuareTecMdl01.ScrRate * (Q1 - 9) * 300
                    Me.Controls("Label1" & Q1).Left = QuareTecMdl01.ScrRate2 * 6600
                    Me.Controls("Label1" & Q1).Width = QuareTecMdl01.ScrRate2 * 1500
                    Me.Controls("Label1" & Q1).Height = QuareTecMdl01.ScrRate * 300
                End If
                ' Each summary value box is disabled and sits 1500 units right of its label,
                ' matching the label's width.
                Me.Controls("Text1" & Q1).Visible = True
                Me.Controls("Text1" & Q1).Enabled = False
                Me.Controls("Text1" & Q1).Top = Me.Controls("Label1" & Q1).Top
                Me.Controls("Text1" & Q1).Left = Me.Controls("Label1" & Q1).Left + QuareTecMdl01.ScrRate2 * 1500
                Me.Controls("Text1" & Q1).Height = QuareTecMdl01.ScrRate * 300
                Me.Controls("Text1" & Q1).Width = QuareTecMdl01.ScrRate2 * 1350
            Next

            ' The formatted values fill the summary boxes in the same order as the signed
            ' captions, ending with the amount due in Text118.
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

            ' Focus goes to the first check-number box so that the user can start entering the
            ' payment.
            Text10.Focus()
        Else
            ' This is reached only when the user declines the payment-style reset. No record is
            ' loaded, and List2 keeps focus so that another entry can be chosen.
            List2.Focus()
        End If
    End Sub

End Class
