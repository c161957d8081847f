' Handles a double-click on the List2 entry list by loading the matching Rs5 record, found through
' the parallel List1 entry, into the form's Label1/Text1 control arrays. It offers one of two
' screens, chosen by PRTFORM. For "CAC" it shows sixteen invoice rows, where rows 0–10 are
' editable and rows 11–15 are read-only totals. Otherwise it opens a payment screen: it may first
' reset the payment mode of every record sharing the entry's CODE, and it sets or clears the CHOS1
' print mark on that group. It then fills nine cheque and invoice input rows plus a two-column
' summary of the amount due, for one record or summed over the CODE group.
Imports ADODB

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

#Region "LIST2 DOUBLE CLICK "
    ''' <summary>
    ''' Uses form-level state shared with the rest of ExpAR: ScrRate and ScrRate2 for scaling,
    ''' PRTFORM, OSORM, SORM and TXJN for mode choices, and Rs5 as the open recordset. It also
    ''' writes many shared variables (PiRec, MFA, SOMP, NOSAME, MaxLen, the O-prefixed originals and
    ''' the M/N-prefixed amounts) that other code in the class can read afterwards.
    ''' </summary>
    Private Sub List2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List2.DoubleClick
        ' Sizes the form in design units multiplied by ScrRate (vertical) and ScrRate2
        ' (horizontal). For example, with ScrRate = 1.5 the height becomes 10800 and the top stays
        ' 0.
        Me.Top = 0 * ScrRate
        Me.Left = 0 * ScrRate2
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2
        ' List1 holds the record keys for the entries shown in List2 at the same index, so it
        ' stays hidden while List2 is the visible list.
        List1.Visible = False
        List2.Visible = True
        Dim I As Integer
        ' PRTFORM picks the screen. "CAC" gives the invoice layout, and any other value gives the
        ' payment layout, which reuses the same Label1/Text1 slots with different meanings.
        If PRTFORM = "CAC" Then
            ' Mirroring the index lets List1.Text supply the key that belongs to the
            ' double-clicked List2 line.
            List1.SelectedIndex = List2.SelectedIndex
            ' Val reads only the leading number, so a List1 text of "42 ABC" gives 42. That number
            ' is then quoted into the ITMREC criterion as '42'.
            PiRec = Val(List1.Text)
            ' Requery refreshes Rs5 from the database before searching, so the form shows values
            ' saved since the recordset was opened.
            Rs5.Requery()
            ' Searches forward for ITMREC with no rows skipped. The Start argument 1 is ADO's
            ' first-record bookmark, so the whole recordset is scanned. A failed Find leaves the
            ' cursor at EOF.
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            ' When no record matches, the invoice screen is left unchanged; only the form resize
            ' and list visibility above have taken effect.
            If Rs5.EOF Then
            Else
                ' Labels 0–10 name the editable invoice inputs (percentage, amount, no-invoice
                ' mark, two deductions and two subsidies, each as name and amount). Labels 11–15
                ' name the computed totals.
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
                ' Each field follows the same pattern: a database null shows as an empty box, and
                ' any other value is shown through implicit string conversion.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    Text1(0).Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text1(0).Text = ""
                End If
                ' Each MaxLength set here equals the MaxLen that the layout loop below uses for
                ' that row's width, so the box fits the characters it accepts.
                Text1(0).MaxLength = 6
                ' Text1(I + 20) is the disabled hint box to the right of input row I. For example,
                ' Text1(20) tells the user to type a number without the percent sign.
                Text1(20).Text = "請輸數字, 不要輸 % "
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(1).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(1).Text = ""
                End If
                Text1(1).MaxLength = 10
                Text1(21).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
                    Text1(2).Text = Rs5.Fields("TFRMRK").Value
                Else
                    Text1(2).Text = ""
                End If
                Text1(2).MaxLength = 2
                ' Text1(2) accepts up to 2 characters; the hint says to enter N to suppress the
                ' invoice and to leave it blank otherwise.
                Text1(22).Text = "不要開發票者輸入 N 要開時保持空白"
                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                    Text1(3).Text = Rs5.Fields("INARMK").Value
                Else
                    Text1(3).Text = ""
                End If
                Text1(3).MaxLength = 10
                ' The remark fields allow 10 characters. The hint notes that Chinese text fits
                ' only 5 of them, because each Chinese character is counted as two.
                Text1(23).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    Text1(4).Text = Rs5.Fields("OTINA").Value
                Else
                    Text1(4).Text = ""
                End If
                Text1(4).MaxLength = 10
                Text1(24).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                    Text1(5).Text = Rs5.Fields("INBRMK").Value
                Else
                    Text1(5).Text = ""
                End If
                Text1(5).MaxLength = 10
                Text1(25).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    Text1(6).Text = Rs5.Fields("OTINB").Value
                Else
                    Text1(6).Text = ""
                End If
                Text1(6).MaxLength = 10
                Text1(26).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                    Text1(7).Text = Rs5.Fields("OUTARMK").Value
                Else
                    Text1(7).Text = ""
                End If
                Text1(7).MaxLength = 10
                Text1(27).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    Text1(8).Text = Rs5.Fields("OTOUTA").Value
                Else
                    Text1(8).Text = ""
                End If
                Text1(8).MaxLength = 10
                Text1(28).Text = "請輸數字"
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                    Text1(9).Text = Rs5.Fields("OUTBRMK").Value
                Else
                    Text1(9).Text = ""
                End If
                Text1(9).MaxLength = 10
                Text1(29).Text = "英文可輸10字, 中文只能 5 字"
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    Text1(10).Text = Rs5.Fields("OTOUTB").Value
                Else
                    Text1(10).Text = ""
                End If
                Text1(10).MaxLength = 10
                Text1(30).Text = "請輸數字"
                ' Rows 11–15 are display-only. The loop below disables them and gives them no
                ' MaxLength.
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                    Text1(11).Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text1(11).Text = ""
                End If
                ' The discount cell is filled only when both the percentage and the amount are
                ' non-null; if either is null, it shows empty rather than half the pair.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
                    ' Joins the two values with "  =  ", so a 5 percent discount worth 250 appears
                    ' as "5  =  250".
                    Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text1(12).Text = ""
                End If
                ' Row 13 shows the same UNNETAMT column as editable row 1, so row 13 reflects the
                ' stored value, not unsaved edits in row 1.
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    Text1(13).Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text1(13).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
                Else
                    Text1(14).Text = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                    Text1(15).Text = Rs5.Fields("UNINVAMT").Value
                Else
                    Text1(15).Text = ""
                End If
                ' Lays out the sixteen rows. Each label sits at x = 3700, its text box follows at
                ' 3700 + 1900 = 5600 (before ScrRate2 scaling), and rows step down 300 units.
                For I = 0 To 15
                    ' MaxLen is a shared variable and is reassigned here for every row, so no
                    ' value leaks from an earlier row or an earlier call.
                    If I = 1 Or I = 3 Or I = 4 Or I = 5 Or I = 6 Or I = 7 Or _
                       I = 8 Or I = 9 Or I = 10 Then
                        MaxLen = 10
                    End If
                    If I = 0 Then
                        MaxLen = 6
                    End If
                    If I = 2 Then
                        MaxLen = 2
                    End If
                    ' Zero is harmless for the read-only rows because their width is set by the
                    ' Else branch below, not from MaxLen.
                    If I = 11 Or I = 12 Or I = 13 Or I = 14 Or I = 15 Then
                        MaxLen = 0
                    End If
                    ' AutoSize is turned off so the fixed Height and Width below take effect
                    ' instead of fitting the label to its text.
                    Label1(I).AutoSize = False
                    Label1(I).Visible = True
                    Label1(I).Top = ScrRate * (300 + I * 300)
                    Label1(I).Left = ScrRate2 * 3700
                    Label1(I).Height = ScrRate * 300
                    Label1(I).Width = ScrRate2 * 1900
                    ' Only rows 0–10 accept input. Rows 11–15 are disabled and hold the computed
                    ' totals.
                    If I <= 10 Then
                        Text1(I).Enabled = True
                    Else
                        Text1(I).Enabled = False
                    End If
                    Text1(I).Visible = True
                    Text1(I).Top = Label1(I).Top
                    Text1(I).Left = Label1(I).Left + Label1(I).Width
                    Text1(I).Height = ScrRate * 300
                    If I <= 10 Then
                        ' Width grows by 18.6 units per allowed character. With ScrRate2 = 1, row
                        ' 0 (MaxLen 6) is 111.6 wide and a 10-character row is 186 wide.
                        Text1(I).Width = ScrRate2 * 12 * 1.55 * MaxLen
                        Text1(I + 20).Visible = True
                        Text1(I + 20).Top = Text1(I).Top
                        Text1(I + 20).Left = Text1(I).Left + Text1(I).Width
                        Text1(I + 20).Height = Text1(I).Height
                        ' The hint box stretches from the end of the input box to the form's right
                        ' edge at 9600. For row 0 with ScrRate2 = 1 it starts at 5711.6 and is
                        ' 3888.4 wide.
                        Text1(I + 20).Width = ScrRate2 * 9600 - Text1(I + 20).Left
                        Text1(I + 20).Enabled = False
                    Else
                        ' Read-only total rows have no hint box, so their value box itself fills
                        ' out to the right edge.
                        Text1(I).Width = ScrRate2 * 9600 - Text1(I).Left
                    End If
                Next
                ' Focus goes to the first input, the invoice percentage, so the user can start
                ' typing straight away.
                Text1(0).Focus()
            End If
        Else
            ' This is the payment screen. It locates the record with the same List1 lookup and
            ' Find as the invoice path.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, SearchDirectionEnum.adSearchForward, 1)
            If Rs5.EOF Then
            Else
                ' MFA captures the CODE of the clicked record. All later group operations seek and
                ' loop on this code.
                MFA = Rs5.Fields("CODE").Value
                ' SOMP is the trimmed payment-mode mark stored on the record, or empty when the
                ' mark is null.
                If Not IsDBNull(Rs5.Fields("PAIDMRK").Value) Then
                    SOMP = Trim(Rs5.Fields("PAIDMRK").Value)
                Else
                    SOMP = ""
                End If
                ' A conflict exists when the stored mark is "J" while OSORM is "2", or the stored
                ' mark is "S" while OSORM is "1". Any other combination, including an empty mark,
                ' sets NOSAME to "N" and skips the prompt.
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
                        ' This message covers the "J" case: it asks whether to switch from paying
                        ' several bills together to paying one by one, warning that the payment
                        ' amounts already entered will be reset to 0.
                        MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        ' This message covers the "S" case: it asks the reverse question, from one
                        ' by one to several together, with the same reset warning.
                        MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    ' MsgBoxRight right-aligns the text; adding YesNo gives two buttons. The
                    ' combined value is passed as an Integer style.
                    STYLE = MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo
                    MSGREPLY = MsgBox(MSG, CInt(STYLE))
                    ' On Yes, every record sharing MFA's CODE has its paid amount, both cheque
                    ' amounts and its send and paid marks cleared. SOMP and NOSAME are then reset
                    ' so the flow continues to the print prompt.
                    If MSGREPLY = MsgBoxResult.Yes Then
                        Rs5.Requery()
                        ' The Index must be set before Seek can be used. Seek with adSeekFirstEQ
                        ' places the cursor on the first record whose CODE equals MFA in index
                        ' order.
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            ' Records with the same CODE are adjacent in the CODE index, so the
                            ' loop walks forward and stops at the first different code or at EOF.
                            ' Each record is saved with its own Update before moving on.
                            Do
                                If Rs5.Fields("CODE").Value = MFA Then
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
                        ' After the reset, the stored mark is empty, so the mode display below
                        ' falls back to SORM.
                        SOMP = ""
                        NOSAME = "N"
                    Else
                        ' Declining keeps NOSAME at "Y", so none of the print, fill or layout
                        ' steps run and focus simply returns to List2.
                        NOSAME = "Y"
                    End If
                End If
                If NOSAME = "N" Then
                    ' Asks whether this payment detail should be printed. The answer sets or
                    ' clears the CHOS1 mark on the whole CODE group.
                    MSG = "你是否要將這張付款明細印出來 !!"
                    STYLE = MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo
                    MSGREPLY = MsgBox(MSG, CInt(STYLE))
                    If MSGREPLY = MsgBoxResult.Yes Then
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            Do
                                If Rs5.Fields("CODE").Value = MFA Then
                                    ' "*" in CHOS1 marks each record of the group as chosen. This
                                    ' uses the same seek-and-walk pattern as the reset above.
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
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            Do
                                If Rs5.Fields("CODE").Value = MFA Then
                                    ' On No, CHOS1 is cleared on the same group, so an earlier "*"
                                    ' is removed and the mark always matches the latest answer.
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
                    ' Repositions on the first record of the MFA group after the update loops have
                    ' moved the cursor past it.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                    ' TBEPAY collects the amount still to pay and starts from zero on every
                    ' double-click.
                    TBEPAY = 0
                    ' When SORM is "2", only the first record of the group is loaded and computed.
                    ' Any other SORM sums the whole CODE group in the Else branch.
                    If Trim(SORM) = "2" Then
                        ' ACFA, PKPI and PKBT keep the code, PI number and packing number of the
                        ' loaded record in shared variables.
                        ACFA = Rs5.Fields("CODE").Value
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        ' Each cheque field is shown in Text1 and also copied to an O-prefixed
                        ' variable. A null amount becomes 0 in the copy, and a null text becomes
                        ' an empty string.
                        If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else
                            Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        ' The MaxLength values here (14, 10, 12, 14, 14, 10, 12, 14, 15) match the
                        ' MaxLen widths used in the payment layout loop further down.
                        Text1(0).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else
                            Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else
                            Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else
                            Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else
                            Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else
                            Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else
                            Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else
                            Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                            Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                        Else
                            Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' Null or zero amounts are shown as "0.0", and the null is written back as
                        ' 0 in the record. Non-zero values use grouping with one decimal, so
                        ' 1234567.5 shows as "1,234,567.5".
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
                        ' The discount percentage uses "#0.0#" plus "%", so 5 shows as "5.0%" and
                        ' 12.25 as "12.25%". A zero or null discount leaves MDNT empty, and the
                        ' label then shows no percentage.
                        If Not IsDBNull(Rs5.Fields("DSCNT").Value) AndAlso Rs5.Fields("DSCNT").Value <> 0 Then
                            MDNT = Format(Rs5.Fields("DSCNT").Value, "#0.0#") & "%"
                        Else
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
                            MINAA = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTINA").Value = 0
                        End If
                        If Not IsDBNull(Rs5.Fields("OTINB").Value) AndAlso Rs5.Fields("OTINB").Value <> 0 Then
                            MINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            MINAB = Format(0, "###,###,##0.0")
                            Rs5.Fields("OTINB").Value = 0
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
                        ' A null or zero UNPCNT defaults to 100 and is saved as 100, so the
                        ' taxable-percentage label reads "100.0%".
                        If Not IsDBNull(Rs5.Fields("UNPCNT").Value) AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                            EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                        Else
                            EUNIP = Format(100, "###,###,##0.0")
                            Rs5.Fields("UNPCNT").Value = 100
                        End If
                        ' These two fields are not displayed, but ADVUSED is used in the
                        ' arithmetic below, so nulls are replaced with 0 first.
                        If IsDBNull(Rs5.Fields("ADVUSED").Value) Then Rs5.Fields("ADVUSED").Value = 0
                        If IsDBNull(Rs5.Fields("PAIDAMT").Value) Then Rs5.Fields("PAIDAMT").Value = 0
                        ' Saves the zero and default values written above. After this, every field
                        ' used in the formulas below holds a number rather than a database null.
                        Rs5.Update()
                        ' TXJN of "Y" or "y" means tax is paid separately, so UNTAXAMT is left out
                        ' of the amount due. Any other value adds the tax in.
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            ' Due = shipment − discount − advances − deductions A and B +
                            ' subsidies A and B, without tax here. BRDPAY is the same total before
                            ' advances are subtracted.
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        Else
                            ' Example: shipment 10000, discount 500, tax 475, ADVREST 2000,
                            ' ADVUSED 0, OTINA 100, OTOUTA 50, others 0. The result is 10000 − 500
                            ' + 475 − 2000 − 100 + 50 = 7925; without tax it would be 7450.
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        End If
                        ' A negative due amount is floored at 0 before paid amounts are
                        ' subtracted.
                        If MBEPAY > 0 Then
                            MBEPAY = MBEPAY
                        Else
                            MBEPAY = 0
                        End If
                        ' Subtracts what has already been paid, so 7925 with 3000 paid gives 4925,
                        ' shown as "4,925.0". The floor above does not stop this result from going
                        ' below 0 when the paid amount is larger.
                        TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    Else
                        ' This is group mode (SORM other than "2"). The cheque boxes are filled
                        ' from the first record of the group as above, and the amounts are then
                        ' totalled over every record with the same CODE.
                        If Not IsDBNull(Rs5.Fields("CHKNBR").Value) Then
                            Text1(0).Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else
                            Text1(0).Text = ""
                            OCHKN = ""
                        End If
                        Text1(0).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAMT").Value) Then
                            Text1(1).Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else
                            Text1(1).Text = ""
                            OCHKA = 0
                        End If
                        Text1(1).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBNK").Value) Then
                            Text1(2).Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else
                            Text1(2).Text = ""
                            OCHKB = ""
                        End If
                        Text1(2).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACNT").Value) Then
                            Text1(3).Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else
                            Text1(3).Text = ""
                            OCHKC = ""
                        End If
                        Text1(3).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKNB2").Value) Then
                            Text1(4).Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else
                            Text1(4).Text = ""
                            OCHKN2 = ""
                        End If
                        Text1(4).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("CHKAM2").Value) Then
                            Text1(5).Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else
                            Text1(5).Text = ""
                            OCHKA2 = 0
                        End If
                        Text1(5).MaxLength = 10
                        If Not IsDBNull(Rs5.Fields("CHKBN2").Value) Then
                            Text1(6).Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else
                            Text1(6).Text = ""
                            OCHKB2 = ""
                        End If
                        Text1(6).MaxLength = 12
                        If Not IsDBNull(Rs5.Fields("CHKACN2").Value) Then
                            Text1(7).Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else
                            Text1(7).Text = ""
                            OCHKC2 = ""
                        End If
                        Text1(7).MaxLength = 14
                        If Not IsDBNull(Rs5.Fields("UNIVNBR").Value) Then
                            Text1(8).Text = Rs5.Fields("UNIVNBR").Value
                        Else
                            Text1(8).Text = ""
                        End If
                        Text1(8).MaxLength = 15
                        ' The N-prefixed totals are reset because they are shared variables and
                        ' would otherwise carry sums from an earlier double-click.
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
                        ' EUNIP is blank in group mode, so the tax label reads "+ 應稅 % :" with no
                        ' percentage.
                        EUNIP = ""
                        ' Re-seeks the group. Unlike the single-bill branch, this loop does no
                        ' null-to-zero normalisation, so it expects every numeric field it reads
                        ' to hold a number.
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        If Not Rs5.EOF Then
                            ' OFA fixes the group's code. The loop continues only while each
                            ' record's CODE equals it.
                            OFA = Rs5.Fields("CODE").Value
                            Do
                                ' MFA, ACFA, PKPI and PKBT are assigned before the code check. If
                                ' the loop stops on a record of another code, these four hold that
                                ' record's values; at EOF they hold the last group record's
                                ' values.
                                MFA = Rs5.Fields("CODE").Value
                                ACFA = MFA
                                PKPI = Rs5.Fields("PINUMBER").Value
                                PKBT = Rs5.Fields("PKNO").Value
                                If MFA = OFA Then
                                    NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                    NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                    NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        ' Counts the advances only up to the bill's amount before
                                        ' advances. With a base of 7500 and ADVREST + ADVUSED of
                                        ' 9000, the total grows by 7500, not 9000.
                                        If Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value <= Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value Then
                                            NADVR = NADVR + Rs5.Fields("ADVREST").Value + Rs5.Fields("ADVUSED").Value
                                        Else
                                            NADVR = NADVR + Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        End If
                                    Else
                                        ' Same cap for the tax-included case, where the base also
                                        ' adds UNTAXAMT.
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
                                        ' The per-record due amount uses the same formulas as the
                                        ' single-bill branch and is floored at 0 per record, not
                                        ' on the group total.
                                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    Else
                                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                    If MBEPAY > 0 Then
                                        MBEPAY = MBEPAY
                                    Else
                                        MBEPAY = 0
                                    End If
                                    ' TBEPAY sums each record's floored due minus its paid amount.
                                    ' For example, records due 4000 and 0 with 1000 and 500 paid
                                    ' give 2500.
                                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                    ' GBEPAY sums the floored due amounts without subtracting
                                    ' payments. It is reset above and is not shown on this screen.
                                    GBEPAY = GBEPAY + MBEPAY
                                    Rs5.MoveNext()
                                    If Rs5.EOF Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                            ' Converts the group totals to display strings in the same
                            ' "###,###,##0.0" format used for a single bill.
                            MPSHA = Format(NPSHA, "###,###,##0.0")
                            MPPAY = Format(NPPAY, "###,###,##0.0")
                            ' The discount label shows no percentage for a group, since only the
                            ' summed discount amount is available.
                            MDNT = ""
                            MDNTA = Format(NDNTA, "###,###,##0.0")
                            MADVR = Format(NADVR, "###,###,##0.0")
                            ' Generic captions replace the per-record remark names, because
                            ' remarks from several records cannot be combined into one.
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
                    ' Labels 0–8 name the payment inputs (two sets of cheque number, amount, bank
                    ' and account, plus the invoice number). Labels 9–18 caption the summary grid.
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
                    ' Lays out the nine input rows with the same geometry as the invoice screen: x
                    ' = 3700 for the label, 5600 for the box, and rows 300 apart.
                    For I = 0 To 8
                        ' The MaxLen values match the MaxLength set when the boxes were filled, so
                        ' widths match allowed lengths. For example, a 14-character box is 260.4
                        ' wide with ScrRate2 = 1.
                        If I = 0 Or I = 3 Or I = 4 Or I = 7 Then
                            MaxLen = 14
                        End If
                        If I = 1 Or I = 5 Then
                            MaxLen = 10
                        End If
                        If I = 8 Then
                            MaxLen = 15
                        End If
                        If I = 2 Or I = 6 Then
                            MaxLen = 12
                        End If
                        Label1(I).Visible = True
                        Label1(I).Top = ScrRate * (300 + I * 300)
                        Label1(I).Left = ScrRate2 * 3700
                        Label1(I).Height = ScrRate * 300
                        Label1(I).Width = ScrRate2 * 1900
                        If I <= 8 Then
                            Text1(I).Enabled = True
                        Else
                            Text1(I).Enabled = False
                        End If
                        Text1(I).Visible = True
                        Text1(I).Top = Label1(I).Top
                        Text1(I).Left = Label1(I).Left + Label1(I).Width
                        Text1(I).Height = ScrRate * 300
                        If I <= 8 Then
                            Text1(I).Width = ScrRate2 * 12 * 1.55 * MaxLen
                            Text1(I + 20).Visible = True
                            Text1(I + 20).Top = Text1(I).Top
                            Text1(I + 20).Left = Text1(I).Left + Text1(I).Width
                            Text1(I + 20).Height = Text1(I).Height
                            Text1(I + 20).Width = ScrRate2 * 9600 - Text1(I + 20).Left
                            Text1(I + 20).Enabled = False
                        Else
                            Text1(I).Width = ScrRate2 * 9600 - Text1(I).Left
                        End If
                    Next
                    ' The hints repeat the length limits: 14 characters for cheque numbers, 12 or
                    ' 14 for bank and account, and half that for Chinese text.
                    Text1(20).Text = "最多 14 碼"
                    Text1(21).Text = "請輸數字"
                    Text1(22).Text = "12 碼, 中文只能 6 碼"
                    Text1(23).Text = "14 碼, 中文只能 7 碼"
                    Text1(24).Text = "最多 14 碼"
                    Text1(25).Text = "請輸數字"
                    Text1(26).Text = "12 碼, 中文只能 6 碼"
                    Text1(27).Text = "14 碼, 中文只能 7 碼"
                    ' Row 8, the invoice number, gets a blank hint. Slots 29 and 30 are reused
                    ' below as mode indicators instead of hints.
                    Text1(28).Text = ""
                    Text1(29).Visible = True
                    Text1(29).Enabled = False
                    ' Both indicators sit 350 units below row 8. With ScrRate = 1 that is 2700 +
                    ' 350 = 3050. Text1(29) is at x = 4400 and Text1(30) at x = 7300.
                    Text1(29).Top = Label1(8).Top + ScrRate * 350
                    Text1(29).Left = ScrRate2 * 4400
                    Text1(29).Height = ScrRate * 300
                    Text1(29).Width = ScrRate2 * 1500
                    ' Displays the TXJN choice: tax paid separately for "Y" or "y", otherwise tax
                    ' paid together with the goods.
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
                    ' Shows "數單一起付" (several bills together) when the stored mark is "J" or SORM
                    ' is "1", and "一單一單付" (one by one) otherwise. After a reset, SOMP is empty, so
                    ' SORM decides.
                    If SOMP = "J" Then
                        Text1(30).Text = "數單一起付"
                    Else
                        If Trim(SORM) = "1" Then
                            Text1(30).Text = "數單一起付"
                        Else
                            Text1(30).Text = "一單一單付"
                        End If
                    End If
                    ' Lays out the summary as two columns of read-only rows. Odd slots go in the
                    ' left column at x = 3700 and even slots in the right column at x = 6600.
                    For I = 9 To 18
                        Label1(I).Visible = True
                        If I = 9 Or I = 11 Or I = 13 Or I = 15 Or I = 17 Then
                            Label1(I).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I - 8) * 300
                            Label1(I).Left = ScrRate2 * 3700
                            Label1(I).Width = ScrRate2 * 1500
                            Label1(I).Height = ScrRate * 300
                        End If
                        If I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                            Label1(I).Top = Label1(8).Top + ScrRate * 600 + ScrRate * (I - 9) * 300
                            Label1(I).Left = ScrRate2 * 6600
                            Label1(I).Width = ScrRate2 * 1500
                            Label1(I).Height = ScrRate * 300
                        End If
                        Text1(I).Visible = True
                        Text1(I).Enabled = False
                        Text1(I).Top = Label1(I).Top
                        ' Each value box starts 1500 after its label and is 1350 wide. The right
                        ' column therefore ends at 6600 + 1500 + 1350 = 9450, inside the 9600 form
                        ' width.
                        Text1(I).Left = Label1(I).Left + ScrRate2 * 1500
                        Text1(I).Height = ScrRate * 300
                        Text1(I).Width = ScrRate2 * 1350
                    Next
                    ' The grid reads as a running sum: shipment, − discount, + tax, − advances, −
                    ' deductions 1 and 2, + subsidies 1 and 2, − already paid, = total due.
                    Text1(9).Text = MPSHA
                    Text1(10).Text = MDNTA
                    ' The tax slot always shows the stored or summed UNTAXAMT. Whether that tax is
                    ' part of the total due is decided by TXJN in the formulas above.
                    Text1(11).Text = MINVTXA
                    Text1(12).Text = MADVR
                    Text1(13).Text = MINAA
                    Text1(14).Text = MINAB
                    Text1(15).Text = MOUAA
                    Text1(16).Text = MOUAB
                    Text1(17).Text = MPPAY
                    ' CBEPAY is the formatted TBEPAY, the due amount after the paid amounts are
                    ' subtracted.
                    Text1(18).Text = CBEPAY
                    ' Focus goes to the first cheque number input.
                    Text1(0).Focus()
                Else
                    ' Reached only when the user declines to switch payment mode. The record and
                    ' screen are left unchanged and the user returns to the list.
                    List2.Focus()
                End If
            End If
        End If
    End Sub
#End Region
End Class
