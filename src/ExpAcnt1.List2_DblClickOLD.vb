' Handles a double-click on a List2 row by finding the matching Rs5 record and rebuilding the
' form's label and text-box grid around it, in one of two modes chosen by PRTFORM. With PRTFORM
' "CAC" it shows the record's invoice percentage, deduction and subsidy fields for editing, with
' read-only invoice totals below them. Otherwise it first checks the record's stored payment style
' against OSORM and can clear earlier payments for every row that shares the record's CODE. It
' then marks those rows for printing and shows cheque and invoice inputs above a read-only
' breakdown of the amount still payable. Its results are left in shared variables such as MFA,
' OCHKN to OCHKC2, TBEPAY and CBEPAY, and in Rs5's position. Option Strict Off lets the untyped
' field values be added, compared and assigned to Text properties directly.
Option Strict Off
Option Explicit On
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rows of List2 and List1 line up by index, and the number at the start of the List1 entry is
    ''' used as the ITMREC key. Every layout step finds controls by joining "Label1" or "Text1" with
    ''' a number, so i = 10 addresses Label110 and Text110. Renaming any of these controls breaks
    ''' the Me.Controls lookups.
    ''' </summary>
    Private Sub List2_DblClickOLD()
        Dim i As Integer
        ' The CAC branch searches Rs5 as it is currently loaded, with no Requery first. The
        ' payment branch requeries before it searches.
        If PRTFORM = "CAC" Then
            ' Selecting the same index in List1 gives the key text. Val keeps only its leading
            ' number, so an entry like "57 ..." yields 57, which is then quoted into the Find
            ' criteria.
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' ADO Find with skip 0, forward direction and a start at the first record searches the
            ' whole recordset. When nothing matches, the cursor ends at EOF and the method does
            ' nothing more.
            Rs5.Find("ITMREC='" & PiRec & "'", 0, 1, 1)
            If Rs5.EOF Then
            Else
                ' Captions for the eleven editable invoice settings (Label10 to Label110),
                ' followed by five read-only totals (Label111 to Label115).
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
                ' Each field is copied to its box, and a null shows as an empty box. The MaxLength
                ' set after it also decides the box width, and Text120 to Text130 get the matching
                ' input hint.
                If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                    Text10.Text = Rs5.Fields("UNPCNT").Value
                Else
                    Text10.Text = ""
                End If
                ' Limits are 6 characters for the percentage, 2 for the no-invoice mark, and 10
                ' for names and amounts. The widths computed below come from these limits.
                Text10.MaxLength = 6
                Text120.Text = "請輸數字, 不要輸 % "
                ' UNNETAMT fills both the editable amount box Text11 here and, further down, the
                ' read-only net total Text113.
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                    Text11.Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text11.Text = ""
                End If
                Text11.MaxLength = 10
                Text121.Text = "請輸數字"
                If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then
                    Text12.Text = Rs5.Fields("TFRMRK").Value
                Else
                    Text12.Text = ""
                End If
                Text12.MaxLength = 2
                Text122.Text = "不要開發票者輸入 N 要開時保持空白"
                If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                    Text13.Text = Rs5.Fields("INARMK").Value
                Else
                    Text13.Text = ""
                End If
                Text13.MaxLength = 10
                Text123.Text = "英文可輸10字, 中文只能 5 字"
                If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
                    Text14.Text = Rs5.Fields("OTINA").Value
                Else
                    Text14.Text = ""
                End If
                Text14.MaxLength = 10
                Text124.Text = "請輸數字"
                If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                    Text15.Text = Rs5.Fields("INBRMK").Value
                Else
                    Text15.Text = ""
                End If
                Text15.MaxLength = 10
                Text125.Text = "英文可輸10字, 中文只能 5 字"
                If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
                    Text16.Text = Rs5.Fields("OTINB").Value
                Else
                    Text16.Text = ""
                End If
                Text16.MaxLength = 10
                Text126.Text = "請輸數字"
                If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                    Text17.Text = Rs5.Fields("OUTARMK").Value
                Else
                    Text17.Text = ""
                End If
                Text17.MaxLength = 10
                Text127.Text = "英文可輸10字, 中文只能 5 字"
                If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
                    Text18.Text = Rs5.Fields("OTOUTA").Value
                Else
                    Text18.Text = ""
                End If
                Text18.MaxLength = 10
                Text128.Text = "請輸數字"
                If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                    Text19.Text = Rs5.Fields("OUTBRMK").Value
                Else
                    Text19.Text = ""
                End If
                Text19.MaxLength = 10
                Text129.Text = "英文可輸10字, 中文只能 5 字"
                If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
                    Text110.Text = Rs5.Fields("OTOUTB").Value
                Else
                    Text110.Text = ""
                End If
                Text110.MaxLength = 10
                Text130.Text = "請輸數字"
                If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                    Text111.Text = Rs5.Fields("PSHAMT").Value
                Else
                    Text111.Text = ""
                End If
                ' The discount shows as "percent  =  amount" only when DSCNT and PDCNTAMT are both
                ' present. If either one is null the box is blank.
                If IsDBNull(Rs5.Fields("DSCNT").Value) = False And IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False Then
                    Text112.Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
                Else
                    Text112.Text = ""
                End If
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                    Text113.Text = Rs5.Fields("UNNETAMT").Value
                Else
                    Text113.Text = ""
                End If
                If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then
                    Text114.Text = Rs5.Fields("UNTAXAMT").Value
                Else
                    Text114.Text = ""
                End If
                If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then
                    Text115.Text = Rs5.Fields("UNINVAMT").Value
                Else
                    Text115.Text = ""
                End If
                ' Width is 125 units per allowed character, scaled by ScrRate2, so Text10 with
                ' MaxLength 6 gets ScrRate2 * 750. Text111 to Text115 are left out here because
                ' the loop stretches them to the right edge instead.
                Text10.Width = ScrRate2 * 125 * Text10.MaxLength
                Text11.Width = ScrRate2 * 125 * Text11.MaxLength
                Text12.Width = ScrRate2 * 125 * Text12.MaxLength
                Text13.Width = ScrRate2 * 125 * Text13.MaxLength
                Text14.Width = ScrRate2 * 125 * Text14.MaxLength
                Text15.Width = ScrRate2 * 125 * Text15.MaxLength
                Text16.Width = ScrRate2 * 125 * Text16.MaxLength
                Text17.Width = ScrRate2 * 125 * Text17.MaxLength
                Text18.Width = ScrRate2 * 125 * Text18.MaxLength
                Text19.Width = ScrRate2 * 125 * Text19.MaxLength
                Text110.Width = ScrRate2 * 125 * Text110.MaxLength
                ' Lays out 16 rows, with row i's label at ScrRate * (300 + 300 * i) from the top:
                ' row 0 sits at 300 and row 15 at 4800. Each text box sits directly right of its
                ' label. Rows 0 to 10 are editable and get a disabled hint box Text1(i+20) that
                ' fills the space up to ScrRate2 * 9600. Rows 11 to 15 are read-only totals and
                ' stretch to that same edge.
                For i = 0 To 15
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Label1" & i).Top = ScrRate * (300 + i * 300)
                    Me.Controls("Label1" & i).Left = ScrRate2 * 3700
                    Me.Controls("Label1" & i).Height = ScrRate * 300
                    Me.Controls("Label1" & i).Width = ScrRate2 * 1900
                    If i > 10 Then
                        Me.Controls("Text1" & i).Enabled = False
                    Else
                        Me.Controls("Text1" & i).Enabled = True
                    End If
                    Me.Controls("Text1" & i).Visible = True
                    Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                    Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                    Me.Controls("Text1" & i).Height = ScrRate * 300

                    If i <= 10 Then
                        ' Because + binds tighter than &, this names Text120 for i = 0 and Text130
                        ' for i = 10, which are the hint boxes filled above.
                        Me.Controls("Text1" & i + 20).Visible = True
                        Me.Controls("Text1" & i + 20).Top = Me.Controls("Text1" & i).Top
                        Me.Controls("Text1" & i + 20).Left = Me.Controls("Text1" & i).Left + Me.Controls("Text1" & i).Width
                        Me.Controls("Text1" & i + 20).Height = Me.Controls("Text1" & i).Height
                        Me.Controls("Text1" & i + 20).Width = ScrRate2 * 9600 - Me.Controls("Text1" & i + 20).Left
                        Me.Controls("Text1" & i + 20).Enabled = False
                    Else
                        Me.Controls("Text1" & i).Width = ScrRate2 * 9600 - Me.Controls("Text1" & i).Left
                    End If
                Next
                ' Focus starts on the percentage box, the first editable row.
                Text10.Focus()
            End If
        Else
            List1.SelectedIndex = List2.SelectedIndex
            PiRec = Val(List1.Text)
            ' Requery reloads the rows so that the search sees data changed since the recordset
            ' was opened.
            Rs5.Requery()
            Rs5.Find("ITMREC='" & PiRec & "'", 0, 1, 1)
            If Rs5.EOF Then
            Else
                ' MFA holds the record's CODE, which groups the rows handled together below. SOMP
                ' is the stored payment style.
                MFA = Rs5.Fields("CODE").Value
                SOMP = Trim(Rs5.Fields("PAIDMRK").Value)
                ' NOSAME becomes Y when the stored style conflicts with OSORM: stored J with OSORM
                ' 2, or stored S with OSORM 1. Every other pairing counts as consistent, including
                ' an empty PAIDMRK.
                If SOMP = "J" And Trim(OSORM) = "2" Then
                    NOSAME = "Y"
                Else
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        NOSAME = "Y"
                    Else
                        NOSAME = "N"
                    End If
                End If
                ' On a conflict the user chooses whether to switch styles. The message shown
                ' matches whichever conflict was found.
                If NOSAME = "Y" Then
                    If SOMP = "J" And Trim(OSORM) = "2" Then
                        MSG = "你以前是採數單一起付款的, 是否要改成一單一單付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    If Trim(SOMP) = "S" And Trim(OSORM) = "1" Then
                        MSG = "你以前是採一單一單付款的, 是否要改成數單一起付 !! 要改的話, 系統會先將原先登入的付款金額歸 0  !!"
                    End If
                    ' 4 asks for Yes and No buttons and 524288 right-aligns the text, the same as
                    ' MsgBoxStyle.YesNo plus MsgBoxRight.
                    STYLE = 4 + 524288
                    MSGREPLY = MsgBox(MSG, STYLE)
                    ' Switching wipes the earlier payment on every row with this CODE. The paid
                    ' amount and both cheque amounts go to 0 and the send and paid marks are
                    ' emptied.
                    If MSGREPLY = vbYes Then
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        ' Seek on the CODE index lands on the first row equal to MFA. The loop
                        ' then walks forward while CODE still equals MFA, stopping at the first
                        ' different CODE or at EOF. This relies on rows of one CODE being adjacent
                        ' in index order.
                        Rs5.Seek(MFA, 1)
                        If Rs5.EOF = False Then
                            Do While True
                                If Rs5.Fields("CODE").Value = MFA Then
                                    Rs5.Fields("PPAIDAMT").Value = 0
                                    Rs5.Fields("SENDMRK").Value = ""
                                    Rs5.Fields("PAIDMRK").Value = ""
                                    Rs5.Fields("CHKAMT").Value = 0
                                    Rs5.Fields("CHKAM2").Value = 0
                                    ' Each row is saved before moving on, so a failure partway
                                    ' through leaves the earlier rows already cleared.
                                    Rs5.Update()
                                    Rs5.MoveNext()
                                    If Rs5.EOF = True Then
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If

                        ' After clearing, the rows count as consistent and processing goes on.
                        ' Declining leaves NOSAME at Y, which skips everything below and returns
                        ' focus to List2.
                        NOSAME = "N"
                    Else
                        NOSAME = "Y"
                    End If
                End If
                If NOSAME = "N" Then
                    ' The print choice is stored on every row of this CODE: CHOS1 is "*" for yes
                    ' and an empty string for no. It uses the same seek-and-walk pattern as the
                    ' clearing loop.
                    MSG = "你是否要將這張付款明細印出來 !!"
                    STYLE = 4 + 524288
                    MSGREPLY = MsgBox(MSG, STYLE)
                    If MSGREPLY = vbYes Then
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, 1)
                        If Rs5.EOF = False Then
                            Do While True
                                If Rs5.Fields("CODE").Value = MFA Then
                                    Rs5.Fields("CHOS1").Value = "*"
                                    Rs5.Update()
                                    Rs5.MoveNext()
                                    If Rs5.EOF = True Then
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                    Else
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, 1)
                        If Rs5.EOF = False Then
                            Do While True
                                If Rs5.Fields("CODE").Value = MFA Then
                                    Rs5.Fields("CHOS1").Value = ""
                                    Rs5.Update()
                                    Rs5.MoveNext()
                                    If Rs5.EOF = True Then
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                    End If
                    ' Repositions on the first row of the CODE group, and TBEPAY restarts at 0 for
                    ' the amount-due total.
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(MFA, 1)
                    TBEPAY = 0
                    ' With SORM 2 only this first row is handled, on its own. Any other value sums
                    ' all rows of the group.
                    If Trim(SORM) = "2" Then
                        ACFA = Rs5.Fields("CODE").Value
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKNO").Value
                        ' Each cheque field fills its box and is also kept in an O-prefixed
                        ' variable, so the loaded values stay available after the user edits the
                        ' boxes. OCHKA and OCHKA2 default to 0 and the rest to empty.
                        If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                            Text10.Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else
                            Text10.Text = ""
                            OCHKN = ""
                        End If
                        ' MaxLength is 14 for cheque numbers and accounts, 10 for amounts, 12 for
                        ' banks and 15 for the invoice number. The widths computed below come from
                        ' these values.
                        Text10.MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                            Text11.Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else
                            Text11.Text = ""
                            OCHKA = 0
                        End If
                        Text11.MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                            Text12.Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else
                            Text12.Text = ""
                            OCHKB = ""
                        End If
                        Text12.MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                            Text13.Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else
                            Text13.Text = ""
                            OCHKC = ""
                        End If
                        Text13.MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                            Text14.Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else
                            Text14.Text = ""
                            OCHKN2 = ""
                        End If
                        Text14.MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                            Text15.Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else
                            Text15.Text = ""
                            OCHKA2 = 0
                        End If
                        Text15.MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                            Text16.Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else
                            Text16.Text = ""
                            OCHKB2 = ""
                        End If
                        Text16.MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                            Text17.Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else
                            Text17.Text = ""
                            OCHKC2 = ""
                        End If
                        Text17.MaxLength = 14
                        If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                            Text18.Text = Rs5.Fields("UNIVNBR").Value
                        Else
                            Text18.Text = ""
                        End If
                        Text18.MaxLength = 15
                        ' Amounts are formatted with thousands separators and one decimal, so
                        ' 12345.6 becomes "12,345.6". A null or zero amount is written back to the
                        ' record as 0, so the arithmetic below never meets a null.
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
                            ' DSCNT shows as a percentage with one or two decimals, so 5 becomes
                            ' "5.0%" and 5.25 becomes "5.25%". A zero or null discount shows
                            ' nothing.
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
                        ' A missing or zero UNPCNT defaults to 100, both on screen as "100.0" and
                        ' in the record.
                        If IsDBNull(Rs5.Fields("UNPCNT").Value) = False AndAlso Rs5.Fields("UNPCNT").Value <> 0 Then
                            EUNIP = Format(Rs5.Fields("UNPCNT").Value, "###,###,##0.0")
                        Else
                            EUNIP = Format(100, "###,###,##0.0")
                            Rs5.Fields("UNPCNT").Value = 100
                        End If
                        If IsDBNull(Rs5.Fields("ADVUSED").Value) = True Then
                            Rs5.Fields("ADVUSED").Value = 0
                        End If
                        If IsDBNull(Rs5.Fields("PAIDAMT").Value) = True Then
                            Rs5.Fields("PAIDAMT").Value = 0
                        End If
                        ' Saves the null-to-zero defaults set above before the sums below read
                        ' them.
                        Rs5.Update()
                        ' TXJN Y, in either case, leaves the invoice tax out of the amount due,
                        ' and any other value adds UNTAXAMT. Take PSHAMT 1000, PDCNTAMT 50,
                        ' UNTAXAMT 47.5, ADVREST 100, OTINA 20, OTOUTA 10 and the others 0.
                        ' Without Y this gives MBEPAY 887.5, and with Y it gives 840. BRDPAY is
                        ' the same sum without the two advance terms.
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        Else
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                        End If
                        ' A negative result, such as when advances exceed the bill, is floored at
                        ' 0.
                        If MBEPAY > 0 Then
                            MBEPAY = MBEPAY
                        Else
                            MBEPAY = 0
                        End If
                        ' The amount already paid is subtracted after the floor, so TBEPAY can go
                        ' negative. With MBEPAY 887.5 and PPAIDAMT 300, TBEPAY is 587.5 and CBEPAY
                        ' is "587.5".
                        TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                        CBEPAY = Format(TBEPAY, "###,###,##0.0")
                    Else
                        ' The group branch still takes the cheque fields from the first row only.
                        ' It then sums the amounts over every row of the CODE.
                        If IsDBNull(Rs5.Fields("CHKNBR").Value) = False Then
                            Text10.Text = Rs5.Fields("CHKNBR").Value
                            OCHKN = Rs5.Fields("CHKNBR").Value
                        Else
                            Text10.Text = ""
                            OCHKN = ""
                        End If
                        Text10.MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAMT").Value) = False Then
                            Text11.Text = Rs5.Fields("CHKAMT").Value
                            OCHKA = Rs5.Fields("CHKAMT").Value
                        Else
                            Text11.Text = ""
                            OCHKA = 0
                        End If
                        Text11.MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBNK").Value) = False Then
                            Text12.Text = Rs5.Fields("CHKBNK").Value
                            OCHKB = Rs5.Fields("CHKBNK").Value
                        Else
                            Text12.Text = ""
                            OCHKB = ""
                        End If
                        Text12.MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACNT").Value) = False Then
                            Text13.Text = Rs5.Fields("CHKACNT").Value
                            OCHKC = Rs5.Fields("CHKACNT").Value
                        Else
                            Text13.Text = ""
                            OCHKC = ""
                        End If
                        Text13.MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKNB2").Value) = False Then
                            Text14.Text = Rs5.Fields("CHKNB2").Value
                            OCHKN2 = Rs5.Fields("CHKNB2").Value
                        Else
                            Text14.Text = ""
                            OCHKN2 = ""
                        End If
                        Text14.MaxLength = 14
                        If IsDBNull(Rs5.Fields("CHKAM2").Value) = False Then
                            Text15.Text = Rs5.Fields("CHKAM2").Value
                            OCHKA2 = Rs5.Fields("CHKAM2").Value
                        Else
                            Text15.Text = ""
                            OCHKA2 = 0
                        End If
                        Text15.MaxLength = 10
                        If IsDBNull(Rs5.Fields("CHKBN2").Value) = False Then
                            Text16.Text = Rs5.Fields("CHKBN2").Value
                            OCHKB2 = Rs5.Fields("CHKBN2").Value
                        Else
                            Text16.Text = ""
                            OCHKB2 = ""
                        End If
                        Text16.MaxLength = 12
                        If IsDBNull(Rs5.Fields("CHKACN2").Value) = False Then
                            Text17.Text = Rs5.Fields("CHKACN2").Value
                            OCHKC2 = Rs5.Fields("CHKACN2").Value
                        Else
                            Text17.Text = ""
                            OCHKC2 = ""
                        End If
                        Text17.MaxLength = 14
                        If IsDBNull(Rs5.Fields("UNIVNBR").Value) = False Then
                            Text18.Text = Rs5.Fields("UNIVNBR").Value
                        Else
                            Text18.Text = ""
                        End If
                        Text18.MaxLength = 15
                        ' All group totals start at 0. EUNIP is left blank, so the tax caption
                        ' shows no percentage.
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
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        Rs5.Seek(MFA, 1)
                        If Rs5.EOF = False Then
                            ' OFA fixes the group's CODE. The loop continues while each row's CODE
                            ' matches it and stops at the first other CODE or at EOF.
                            OFA = Rs5.Fields("CODE").Value
                            Do While True
                                ' MFA, ACFA, PKPI and PKBT are set before the CODE test. When the
                                ' loop stops at a different CODE they hold that row's values; when
                                ' it stops at EOF they hold the group's last row.
                                MFA = Rs5.Fields("CODE").Value
                                ACFA = MFA
                                PKPI = Rs5.Fields("PINUMBER").Value
                                PKBT = Rs5.Fields("PKNO").Value
                                If MFA = OFA Then
                                    NPSHA = NPSHA + Rs5.Fields("PSHAMT").Value
                                    NPPAY = NPPAY + Rs5.Fields("PPAIDAMT").Value
                                    NDNTA = NDNTA + Rs5.Fields("PDCNTAMT").Value
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        ' The advance counted for a row is capped at that row's
                                        ' gross due, with or without tax according to TXJN. With
                                        ' ADVREST 100, ADVUSED 50 and a gross of 120, the cap
                                        ' means 120 is added instead of 150.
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
                                    ' Deductions, subsidies, invoice net and invoice tax are
                                    ' summed over the group unchanged.
                                    NINAA = NINAA + Rs5.Fields("OTINA").Value
                                    NINAB = NINAB + Rs5.Fields("OTINB").Value
                                    NOUAA = NOUAA + Rs5.Fields("OTOUTA").Value
                                    NOUAB = NOUAB + Rs5.Fields("OTOUTB").Value
                                    NINVNEA = NINVNEA + Rs5.Fields("UNNETAMT").Value
                                    NINVTXA = NINVTXA + Rs5.Fields("UNTAXAMT").Value
                                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    Else
                                        MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                        BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OTOUTB").Value
                                    End If
                                    ' As in the single-row case, each row's due is floored at 0
                                    ' before that row's paid amount is subtracted.
                                    If MBEPAY > 0 Then
                                        MBEPAY = MBEPAY
                                    Else
                                        MBEPAY = 0
                                    End If
                                    ' TBEPAY nets out the payments already made. GBEPAY keeps the
                                    ' floored dues without subtracting them.
                                    TBEPAY = TBEPAY + MBEPAY - Rs5.Fields("PPAIDAMT").Value
                                    GBEPAY = GBEPAY + MBEPAY

                                    Rs5.MoveNext()

                                    If Rs5.EOF = True Then
                                        Exit Do
                                    End If

                                Else
                                    Exit Do

                                End If
                            Loop
                            ' Group totals are formatted for the summary. The deduction and
                            ' subsidy captions become fixed generic labels in place of the per-row
                            ' remarks.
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
                    ' Captions for the nine cheque and invoice inputs (Label10 to Label18) and the
                    ' ten summary lines (Label19 to Label118). The summary reads as a sum running
                    ' from the shipment amount down to the total payable. The tax line shows
                    ' EUNIP, which is blank for groups.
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
                    Label111.Text = "+ 應稅 " & EUNIP & "% :"
                    Label112.Text = "- 預付款: "
                    Label113.Text = "- " & MINRA & ": "
                    Label114.Text = "- " & MINRB & ": "
                    Label115.Text = "+ " & MOURA & ": "
                    Label116.Text = "+ " & MOURB & ": "
                    Label117.Text = "- 已付貨款: "
                    Label118.Text = "= 應付總額: "
                    ' Same 125-units-per-character width rule as the invoice layout, so Text18
                    ' with MaxLength 15 gets ScrRate2 * 1875.
                    Text10.Width = ScrRate2 * 125 * Text10.MaxLength
                    Text11.Width = ScrRate2 * 125 * Text11.MaxLength
                    Text12.Width = ScrRate2 * 125 * Text12.MaxLength
                    Text13.Width = ScrRate2 * 125 * Text13.MaxLength
                    Text14.Width = ScrRate2 * 125 * Text14.MaxLength
                    Text15.Width = ScrRate2 * 125 * Text15.MaxLength
                    Text16.Width = ScrRate2 * 125 * Text16.MaxLength
                    Text17.Width = ScrRate2 * 125 * Text17.MaxLength
                    Text18.Width = ScrRate2 * 125 * Text18.MaxLength
                    ' Nine input rows laid out like the invoice form. Because i stays within 0 to
                    ' 8, every row takes the enabled arm and gets a disabled hint box, Text120 to
                    ' Text128, to its right.
                    For i = 0 To 8
                        Me.Controls("Label1" & i).Visible = True
                        Me.Controls("Label1" & i).Top = ScrRate * (300 + i * 300)
                        Me.Controls("Label1" & i).Left = ScrRate2 * 3700
                        Me.Controls("Label1" & i).Height = ScrRate * 300
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1900
                        If i > 8 Then
                            Me.Controls("Text1" & i).Enabled = False
                        Else
                            Me.Controls("Text1" & i).Enabled = True
                            Me.Controls("Text1" & i).Enabled = True
                        End If
                        Me.Controls("Text1" & i).Visible = True
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = ScrRate * 300

                        If i <= 8 Then
                            Me.Controls("Text1" & i + 20).Visible = True
                            Me.Controls("Text1" & i + 20).Top = Me.Controls("Text1" & i).Top
                            Me.Controls("Text1" & i + 20).Left = Me.Controls("Text1" & i).Left + Me.Controls("Text1" & i).Width
                            Me.Controls("Text1" & i + 20).Height = Me.Controls("Text1" & i).Height
                            Me.Controls("Text1" & i + 20).Width = ScrRate2 * 9600 - Me.Controls("Text1" & i + 20).Left
                            Me.Controls("Text1" & i + 20).Enabled = False
                        Else
                            Me.Controls("Text1" & i).Width = ScrRate2 * 9600 - Me.Controls("Text1" & i).Left
                        End If
                    Next
                    ' Hints repeat the character limits set by MaxLength above. Text128, next to
                    ' the invoice number, is cleared.
                    Text120.Text = "最多 14 碼"
                    Text121.Text = "請輸數字"
                    Text122.Text = "12 碼, 中文只能 6 碼"
                    Text123.Text = "14 碼, 中文只能 7 碼"
                    Text124.Text = "最多 14 碼"

                    Text125.Text = "請輸數字"
                    Text126.Text = "12 碼, 中文只能 6 碼"
                    Text127.Text = "14 碼, 中文只能 7 碼"
                    Text128.Text = ""
                    ' Text129 and Text130 become read-only indicators just below Label18. They
                    ' show the tax mode from TXJN and the payment style.
                    Text129.Visible = True
                    Text129.Enabled = False
                    Text129.Top = Label18.Top + ScrRate * 350
                    Text129.Left = ScrRate2 * 4400
                    Text129.Height = ScrRate * 300
                    Text129.Width = ScrRate2 * 1500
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
                    ' A stored J style always shows as paying several bills together. Otherwise
                    ' SORM 1 also shows that, and any other value shows one bill at a time.
                    If SOMP = "J" Then
                        Text130.Text = "數單一起付"
                    Else
                        If Trim(SORM) = "1" Then
                            Text130.Text = "數單一起付"
                        Else
                            Text130.Text = "一單一單付"
                        End If
                    End If
                    ' Summary rows pair up in two columns: odd i at left ScrRate2 * 3700 and even
                    ' i at 6600, with each pair sharing a row. For i = 11 and 12 both formulas
                    ' give 600 + 3 * 300, placing the row at Label18.Top + ScrRate * 1500. Pairs
                    ' step by 600, from +900 for i = 9 to +3300 for i = 17, which keeps them clear
                    ' of the indicators at +350.
                    For i = 9 To 18

                        Me.Controls("Label1" & i).Visible = True
                        If i = 9 Or i = 11 Or i = 13 Or i = 15 Or i = 17 Then
                            Me.Controls("Label1" & i).Top = Label18.Top + ScrRate * 600 + ScrRate * (i - 8) * 300
                            Me.Controls("Label1" & i).Left = ScrRate2 * 3700
                            Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                            Me.Controls("Label1" & i).Height = ScrRate * 300
                        End If
                        If i = 10 Or i = 12 Or i = 14 Or i = 16 Or i = 18 Then
                            Me.Controls("Label1" & i).Top = Label18.Top + ScrRate * 600 + ScrRate * (i - 9) * 300
                            Me.Controls("Label1" & i).Left = ScrRate2 * 6600
                            Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                            Me.Controls("Label1" & i).Height = ScrRate * 300
                        End If
                        ' Each value box is read-only and sits 1500 units right of its label, 1350
                        ' wide.
                        Me.Controls("Text1" & i).Visible = True
                        Me.Controls("Text1" & i).Enabled = False
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + ScrRate2 * 1500
                        Me.Controls("Text1" & i).Height = ScrRate * 300
                        Me.Controls("Text1" & i).Width = ScrRate2 * 1350
                    Next
                    ' Summary values follow the caption order. Text111 holds the invoice tax
                    ' MINVTXA under the tax caption, and Text118 holds the net amount due.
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

                    ' Focus goes to the first cheque field for editing.
                    Text10.Focus()
                Else
                    ' Reached when the user declines to switch styles. Nothing is shown and focus
                    ' returns to the list.
                    List2.Focus()
                End If
            End If
        End If
    End Sub
End Class
