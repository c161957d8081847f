' Builds a page of forty caption and text-box pairs, addressed by the digits after
' "Label2"/"Text2" (0 to 39), laid out in two columns of twenty rows, plus three hint boxes and a
' return button. PiJalrinexShow sets PiPict2, calls ControlHide, sets captions and input limits
' (some driven by ProSinMdl01.CaseType) and positions each pair from the ScrRate scale factors. It
' then fills values either from the Text1xx boxes and ExpTableStru when OperMode is AD or IN, or
' from the current Rs1 record otherwise. The Click handlers record in T1 which box was last
' clicked, using the same 0–39 index the layout loop uses.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When OperMode is neither AD nor IN, Rs1 must already be positioned on a record, since that
    ''' branch reads its fields directly.
    ''' </summary>
    Sub PiJalrinexShow()
        PiPict2 = "Y"
        Call ControlHide()

        ' Rows 0–9 (Label20–Label29) and 10–19 (Label210–Label219) each head a group of ten
        ' 30-character text lines; only the first four labels of each group carry caption text,
        ' and the other six are blanked with spaces.
        Label20.Text = "報關用品":  Label21.Text = "名: 共10":  Label22.Text = "行 300個":  Label23.Text = "個位元. "
        Label24.Text = "        ":  Label25.Text = "        ":  Label26.Text = "        ":  Label27.Text = "        "
        Label28.Text = "        ":  Label29.Text = "        "

        Label210.Text = "押匯用品":  Label211.Text = "名: 共10":  Label212.Text = "行 300個":  Label213.Text = "位元.   "
        Label214.Text = "        ":  Label215.Text = "        ":  Label216.Text = "        ":  Label217.Text = "        "
        Label218.Text = "        ":  Label219.Text = "        "

        ' Rows 20–24 caption the two 22-character code fields and the three price fields that are
        ' limited to 10 characters below.
        Label220.Text = "報關編號":  Label221.Text = "押匯編號":  Label222.Text = "報關單價":  Label223.Text = "押匯單價":  Label224.Text = "UNDER 價"
        ' Captions for rows 25–31 depend on CaseType. ST, RT and ELLEVAN get their own captions;
        ' every other type shows each of these rows as a reserved field.
        If ProSinMdl01.CaseType = "ST" Then
            Label225.Text = "分類索引":  Label226.Text = "分類明細":  Label227.Text = "共 6  行"
            Label228.Text = ""
            Label229.Text = ""
            Label230.Text = ""
            Label231.Text = ""
        Else
            If ProSinMdl01.CaseType = "RT" Or ProSinMdl01.CaseType = "ELLEVAN" Then
                If ProSinMdl01.CaseType = "RT" Then Label225.Text = "NCM 編號" Else Label225.Text = "稅則編號"
                Label226.Text = "保留欄位":  Label227.Text = "保留欄位"
                Label228.Text = ""
                Label229.Text = ""
                Label230.Text = ""
                Label231.Text = ""
            Else
                Label225.Text = "保留欄位":  Label226.Text = "保留欄位":  Label227.Text = "保留欄位"
                Label228.Text = "保留欄位":  Label229.Text = "保留欄位":  Label230.Text = "保留欄位"
                Label231.Text = "保留欄位"
            End If
        End If

        ' Rows 32–39 are shown as reserved fields whatever the CaseType; the layout loop enables
        ' only these eight boxes.
        Label232.Text = "保留欄位":  Label233.Text = "保留欄位":  Label234.Text = "保留欄位":  Label235.Text = "保留欄位"
        Label236.Text = "保留欄位":  Label237.Text = "保留欄位":  Label238.Text = "保留欄位":  Label239.Text = "保留欄位"

        ' These limits govern typing only; the loop below sizes each box from its own MaxLen
        ' variable, not from these properties.
        Text20.MaxLength = 30:      Text21.MaxLength = 30:      Text22.MaxLength = 30:      Text23.MaxLength = 30
        Text24.MaxLength = 30:      Text25.MaxLength = 30:      Text26.MaxLength = 30:      Text27.MaxLength = 30
        Text28.MaxLength = 30:      Text29.MaxLength = 30:      Text210.MaxLength = 30:     Text211.MaxLength = 30
        Text212.MaxLength = 30:     Text213.MaxLength = 30:     Text214.MaxLength = 30:     Text215.MaxLength = 30
        Text216.MaxLength = 30:     Text217.MaxLength = 30:     Text218.MaxLength = 30:     Text219.MaxLength = 30
        Text220.MaxLength = 22:     Text221.MaxLength = 22
        Text222.MaxLength = 10:     Text223.MaxLength = 10:     Text224.MaxLength = 10
        ' Text225 holds a different code per case type: 5 characters for ST, 22 for RT and
        ' ELLEVAN, 30 otherwise.
        If ProSinMdl01.CaseType = "ST" Then
            Text225.MaxLength = 5
        Else
            If ProSinMdl01.CaseType = "RT" Or ProSinMdl01.CaseType = "ELLEVAN" Then Text225.MaxLength = 22 Else Text225.MaxLength = 30
        End If
        Text226.MaxLength = 30:     Text227.MaxLength = 30:     Text228.MaxLength = 30:     Text229.MaxLength = 30
        Text230.MaxLength = 30:     Text231.MaxLength = 30:     Text232.MaxLength = 30:     Text233.MaxLength = 30
        Text234.MaxLength = 30:     Text235.MaxLength = 30:     Text236.MaxLength = 30:     Text237.MaxLength = 30
        Text238.MaxLength = 30:     Text239.MaxLength = 30

        For I As Double = 0 To 39
            ' MaxLen drives box width only. Indices 20–24 still get 30 here even though their
            ' MaxLength is 22 or 10; Text220 and Text221 are resized after the loop.
            If I <= 24 Then MaxLen = 30
            If I > 25 Then MaxLen = 30
            ' Only index 25 varies: ST gives 5, RT gives 22, and every other case, ELLEVAN
            ' included, gives 30, so an ELLEVAN box is sized for 30 characters while accepting 22.
            If I = 25 Then
                If ProSinMdl01.CaseType = "ST" Then
                    MaxLen = 5
                Else
                    If ProSinMdl01.CaseType = "RT" Then
                        MaxLen = 22
                    Else
                        MaxLen = 30
                    End If
                End If
            End If
            ' Left column: top = ScrRate*(100 + I*290), so I=3 lands at 970*ScrRate; box width is
            ' (MaxLen*120 + 30)*ScrRate, e.g. 3630*ScrRate for a 30-character box.
            If I < 20 Then
                Controls("Label2" & I).Visible = True
                Controls("Label2" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Label2" & I).Left = CInt(Me.Left + ProSinMdl01.ScrRate2 * 50)
                Controls("Label2" & I).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * I * 290
                Controls("Label2" & I).Width = ProSinMdl01.ScrRate2 * 850
                Controls("Text2" & I).Visible = True
                Controls("Text2" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Text2" & I).Left = CInt(Me.Left + ProSinMdl01.ScrRate2 * 910)
                Controls("Text2" & I).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * I * 290
                Controls("Text2" & I).Width = MaxLen * 120 * ProSinMdl01.ScrRate + ProSinMdl01.ScrRate * 30
            Else
                Controls("Label2" & I).Visible = True
                Controls("Label2" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Label2" & I).Left = CInt(Me.Left + ProSinMdl01.ScrRate2 * 4850)
                ' Subtracting 20 rows of 290 puts index 20 on the same row as index 0; e.g. I=23
                ' gives ScrRate*(100 + 6670 - 5800) = 970*ScrRate, level with I=3.
                Controls("Label2" & I).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * I * 290 - 20 * ProSinMdl01.ScrRate * 290
                Controls("Label2" & I).Width = ProSinMdl01.ScrRate2 * 850
                Controls("Text2" & I).Visible = True
                Controls("Text2" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Text2" & I).Left = CInt(Me.Left + ProSinMdl01.ScrRate2 * 5710)
                Controls("Text2" & I).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * I * 290 - 20 * ProSinMdl01.ScrRate * 290
                ' Right-column boxes get 130 extra instead of 30; for ST's 5-character index 25
                ' that is (600 + 130)*ScrRate = 730*ScrRate.
                Controls("Text2" & I).Width = MaxLen * 120 * ProSinMdl01.ScrRate + ProSinMdl01.ScrRate * 130
                ' Only indices 32–39 are explicitly enabled here; Enabled on the other boxes is
                ' left as it was.
                If I > 31 Then
                    Controls("Text2" & I).Enabled = True
                End If
            End If

        Next
        ' The two 22-character code boxes are stretched so their right edge sits at ScrRate2*9600,
        ' overriding the width set in the loop.
        Text220.Width = ProSinMdl01.ScrRate2 * 9600 - Text220.Left
        Text221.Width = ProSinMdl01.ScrRate2 * 9600 - Text221.Left

        ' AD and IN take defaults from the Text1xx boxes and ExpTableStru; every other mode
        ' reloads the stored values from the current Rs1 record.
        If OperMode = "AD" Or OperMode = "IN" Then
            ' Rows 0–9: a non-blank entry already in the box is kept, and only a blank or
            ' whitespace-only box takes the value of the matching Text120–Text129 box.
            If Trim(Text20.Text) <> "" Then
                Text20.Text = Text20.Text
            Else
                Text20.Text = Text120.Text
            End If

            If Trim(Text21.Text) <> "" Then
                Text21.Text = Text21.Text
            Else
                Text21.Text = Text121.Text
            End If

            If Trim(Text22.Text) <> "" Then
                Text22.Text = Text22.Text
            Else
                Text22.Text = Text122.Text
            End If

            If Trim(Text23.Text) <> "" Then
                Text23.Text = Text23.Text
            Else
                Text23.Text = Text123.Text
            End If

            If Trim(Text24.Text) <> "" Then
                Text24.Text = Text24.Text
            Else
                Text24.Text = Text124.Text
            End If

            If Trim(Text25.Text) <> "" Then
                Text25.Text = Text25.Text
            Else
                Text25.Text = Text125.Text
            End If

            If Trim(Text26.Text) <> "" Then
                Text26.Text = Text26.Text
            Else
                Text26.Text = Text126.Text
            End If

            If Trim(Text27.Text) <> "" Then
                Text27.Text = Text27.Text
            Else
                Text27.Text = Text127.Text
            End If

            If Trim(Text28.Text) <> "" Then
                Text28.Text = Text28.Text
            Else
                Text28.Text = Text128.Text
            End If

            If Trim(Text29.Text) <> "" Then
                Text29.Text = Text29.Text
            Else
                Text29.Text = Text129.Text
            End If

            ' Rows 10–19 ignore what the box holds: ExpTableStru.MDE1–MDE10 is used when
            ' non-blank, otherwise Text130–Text139 supplies the value, so an earlier edit in these
            ' boxes is replaced.
            If Trim(ExpTableStru.MDE1) <> "" Then
                Text210.Text = ExpTableStru.MDE1
            Else
                Text210.Text = Text130.Text
            End If

            If Trim(ExpTableStru.MDE2) <> "" Then
                Text211.Text = ExpTableStru.MDE2
            Else
                Text211.Text = Text131.Text
            End If

            If Trim(ExpTableStru.MDE3) <> "" Then
                Text212.Text = ExpTableStru.MDE3
            Else
                Text212.Text = Text132.Text
            End If

            If Trim(ExpTableStru.MDE4) <> "" Then
                Text213.Text = ExpTableStru.MDE4
            Else
                Text213.Text = Text133.Text
            End If

            If Trim(ExpTableStru.MDE5) <> "" Then
                Text214.Text = ExpTableStru.MDE5
            Else
                Text214.Text = Text134.Text
            End If

            If Trim(ExpTableStru.MDE6) <> "" Then
                Text215.Text = ExpTableStru.MDE6
            Else
                Text215.Text = Text135.Text
            End If

            If Trim(ExpTableStru.MDE7) <> "" Then
                Text216.Text = ExpTableStru.MDE7
            Else
                Text216.Text = Text136.Text
            End If

            If Trim(ExpTableStru.MDE8) <> "" Then
                Text217.Text = ExpTableStru.MDE8
            Else
                Text217.Text = Text137.Text
            End If

            If Trim(ExpTableStru.MDE9) <> "" Then
                Text218.Text = ExpTableStru.MDE9
            Else
                Text218.Text = Text138.Text
            End If

            If Trim(ExpTableStru.MDE10) <> "" Then
                Text219.Text = ExpTableStru.MDE10
            Else
                Text219.Text = Text139.Text
            End If

            ' Both price boxes take their value from the same Text111; non-numeric text becomes 0,
            ' e.g. "12.5" shows 12.5 and "abc" shows 0.
            Text220.Text = Text10.Text:           Text221.Text = Text12.Text
            If IsNumeric(Text111.Text) Then
                Text222.Text = CDbl(Text111.Text)
            Else
                Text222.Text = 0
            End If
            If IsNumeric(Text111.Text) Then
                Text223.Text = CDbl(Text111.Text)
            Else
                Text223.Text = 0
            End If

            ' The UNDER price starts blank, and Text225–Text231 are not set in this branch, so
            ' they keep whatever they held.
            Text224.Text = ""

        Else
            ' DBNull text fields show as blank; non-null values are trimmed before display.
            If Not IsDBNull(Rs1.Fields("CBCNBR").Value) Then
                Text220.Text = Trim(Rs1.Fields("CBCNBR").Value)
            Else
                Text220.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("CODENBR").Value) Then
                Text221.Text = Trim(Rs1.Fields("CODENBR").Value)
            Else
                Text221.Text = ""
            End If
            ' A stored zero price is displayed as an empty box rather than 0; only UPUDR is
            ' checked for DBNull before its comparison.
            If Rs1.Fields("UPCBC").Value <> 0 Then
                Text222.Text = Rs1.Fields("UPCBC").Value
            Else
                Text222.Text = ""
            End If
            If Rs1.Fields("UPINV").Value <> 0 Then
                Text223.Text = Rs1.Fields("UPINV").Value
            Else
                Text223.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("UPUDR").Value) AndAlso Rs1.Fields("UPUDR").Value <> 0 Then
                Text224.Text = Rs1.Fields("UPUDR").Value
            Else
                Text224.Text = ""
            End If

            ' RT shows the NCMNBR value as stored; all other cases show BRCN as text when it is
            ' non-null and non-zero.
            If ProSinMdl01.CaseType = "RT" Then
                If Not IsDBNull(Rs1.Fields("NCMNBR").Value) Then
                    Text225.Text = Rs1.Fields("NCMNBR").Value
                Else
                    Text225.Text = ""
                End If
            Else
                If Not IsDBNull(Rs1.Fields("BRCN").Value) AndAlso Rs1.Fields("BRCN").Value <> 0 Then
                    Text225.Text = CStr(Rs1.Fields("BRCN").Value)
                Else
                    Text225.Text = ""
                End If
            End If

            ' BTL1 is split into three 30-character slices starting at 1, 31 and 61; a
            ' 75-character value fills rows 26–28 with characters 1–30, 31–60 and 61–75, and
            ' anything beyond 90 characters is not shown.
            If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                Text226.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 1, 30))
            Else
                Text226.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                Text227.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 31, 30))
            Else
                Text227.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                Text228.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 61, 30))
            Else
                Text228.Text = ""
            End If
            ' BTL2 is sliced the same way into rows 29–31; Mid returns an empty string when the
            ' start is past the end, so a short value leaves the later rows blank.
            If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                Text229.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 1, 30))
            Else
                Text229.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                Text230.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 31, 30))
            Else
                Text230.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                Text231.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 61, 30))
            Else
                Text231.Text = ""
            End If
        End If

        ' --- Make Comment Button ------------------
        Text240.Visible = True:         Text240.Top = Text222.Top
        ' Each hint box sits just right of its price box on the same row and height and asks for a
        ' number; its width is ScrRate2*9600 minus the price box's Left, not minus its own Left.
        Text240.Left = Text222.Left + Text222.Width:        Text240.Height = Text222.Height
        Text240.Width = ProSinMdl01.ScrRate2 * 9600 - Text222.Left:         Text240.Text = "此欄位請輸數字"

        Text241.Visible = True:         Text241.Top = Text223.Top
        Text241.Left = Text223.Left + Text223.Width:        Text241.Height = Text223.Height
        Text241.Width = ProSinMdl01.ScrRate2 * 9600 - Text223.Left:         Text241.Text = "此欄位請輸數字"

        Text242.Visible = True:         Text242.Top = Text224.Top
        Text242.Left = Text224.Left + Text224.Width:        Text242.Height = Text224.Height
        Text242.Width = ProSinMdl01.ScrRate2 * 9600 - Text224.Left:         Text242.Text = "此欄位請輸數字"

        ' --- Make Cmd Button ----------------------
        CmdPiOdr.Visible = True:                CmdPiOdr.Height = ProSinMdl01.ScrRate * 360
        ' The return button sits one 290-unit row below Text219, the last row of the left column,
        ' and spans from 0 to ScrRate2*9600.
        CmdPiOdr.Top = Text219.Top + ProSinMdl01.ScrRate * 290
        CmdPiOdr.Left = 0:                      CmdPiOdr.Width = ProSinMdl01.ScrRate2 * 9600 - CmdPiOdr.Left
        CmdPiOdr.Text = "修改好後請點此處回前一畫面 ! 不要按 PAGEDOWN 鍵 !  "
        ' Focus starts on the first text line; T1 is not updated by this call, only by the Click
        ' handlers.
        Text20.Focus()
    End Sub

    Private Sub Text20_Click(sender As System.Object, e As System.EventArgs) Handles Text20.Click
        T1 = 0
    End Sub

    Private Sub Text21_Click(sender As System.Object, e As System.EventArgs) Handles Text21.Click
        T1 = 1
    End Sub

    Private Sub Text22_Click(sender As System.Object, e As System.EventArgs) Handles Text22.Click
        T1 = 2
    End Sub

    Private Sub Text23_Click(sender As System.Object, e As System.EventArgs) Handles Text23.Click
        T1 = 3
    End Sub

    Private Sub Text24_Click(sender As System.Object, e As System.EventArgs) Handles Text24.Click
        T1 = 4
    End Sub

    Private Sub Text25_Click(sender As System.Object, e As System.EventArgs) Handles Text25.Click
        T1 = 5
    End Sub

    Private Sub Text26_Click(sender As System.Object, e As System.EventArgs) Handles Text26.Click
        T1 = 6
    End Sub

    Private Sub Text27_Click(sender As System.Object, e As System.EventArgs) Handles Text27.Click
        T1 = 7
    End Sub

    Private Sub Text28_Click(sender As System.Object, e As System.EventArgs) Handles Text28.Click
        T1 = 8
    End Sub

    Private Sub Text29_Click(sender As System.Object, e As System.EventArgs) Handles Text29.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' From here the suffix has two digits: Text210 maps to 10, not 210.
    ''' </summary>
    Private Sub Text210_Click(sender As System.Object, e As System.EventArgs) Handles Text210.Click
        T1 = 10
    End Sub

    Private Sub Text211_Click(sender As System.Object, e As System.EventArgs) Handles Text211.Click
        T1 = 11
    End Sub

    Private Sub Text212_Click(sender As System.Object, e As System.EventArgs) Handles Text212.Click
        T1 = 12
    End Sub

    Private Sub Text213_Click(sender As System.Object, e As System.EventArgs) Handles Text213.Click
        T1 = 13
    End Sub

    Private Sub Text214_Click(sender As System.Object, e As System.EventArgs) Handles Text214.Click
        T1 = 14
    End Sub

    Private Sub Text215_Click(sender As System.Object, e As System.EventArgs) Handles Text215.Click
        T1 = 15
    End Sub

    Private Sub Text216_Click(sender As System.Object, e As System.EventArgs) Handles Text216.Click
        T1 = 16
    End Sub

    Private Sub Text217_Click(sender As System.Object, e As System.EventArgs) Handles Text217.Click
        T1 = 17
    End Sub

    Private Sub Text218_Click(sender As System.Object, e As System.EventArgs) Handles Text218.Click
        T1 = 18
    End Sub

    Private Sub Text219_Click(sender As System.Object, e As System.EventArgs) Handles Text219.Click
        T1 = 19
    End Sub

    ''' <summary>
    ''' Indices 20 and above belong to the right column, where index 20 shares row 0 with Text20.
    ''' </summary>
    Private Sub Text220_Click(sender As System.Object, e As System.EventArgs) Handles Text220.Click
        T1 = 20
    End Sub

    Private Sub Text221_Click(sender As System.Object, e As System.EventArgs) Handles Text221.Click
        T1 = 21
    End Sub

    Private Sub Text222_Click(sender As System.Object, e As System.EventArgs) Handles Text222.Click
        T1 = 22
    End Sub

    Private Sub Text223_Click(sender As System.Object, e As System.EventArgs) Handles Text223.Click
        T1 = 23
    End Sub

    Private Sub Text224_Click(sender As System.Object, e As System.EventArgs) Handles Text224.Click
        T1 = 24
    End Sub

    Private Sub Text225_Click(sender As System.Object, e As System.EventArgs) Handles Text225.Click
        T1 = 25
    End Sub

    Private Sub Text226_Click(sender As System.Object, e As System.EventArgs) Handles Text226.Click
        T1 = 26
    End Sub

    Private Sub Text227_Click(sender As System.Object, e As System.EventArgs) Handles Text227.Click
        T1 = 27
    End Sub

    Private Sub Text228_Click(sender As System.Object, e As System.EventArgs) Handles Text228.Click
        T1 = 28
    End Sub

    Private Sub Text229_Click(sender As System.Object, e As System.EventArgs) Handles Text229.Click
        T1 = 29
    End Sub

    Private Sub Text230_Click(sender As System.Object, e As System.EventArgs) Handles Text230.Click
        T1 = 30
    End Sub

    Private Sub Text231_Click(sender As System.Object, e As System.EventArgs) Handles Text231.Click
        T1 = 31
    End Sub

    ''' <summary>
    ''' Indices 32–39 are the reserved boxes the layout loop enables.
    ''' </summary>
    Private Sub Text232_Click(sender As System.Object, e As System.EventArgs) Handles Text232.Click
        T1 = 32
    End Sub

    Private Sub Text233_Click(sender As System.Object, e As System.EventArgs) Handles Text233.Click
        T1 = 33
    End Sub

    Private Sub Text234_Click(sender As System.Object, e As System.EventArgs) Handles Text234.Click
        T1 = 34
    End Sub

    Private Sub Text235_Click(sender As System.Object, e As System.EventArgs) Handles Text235.Click
        T1 = 35
    End Sub

    Private Sub Text236_Click(sender As System.Object, e As System.EventArgs) Handles Text236.Click
        T1 = 36
    End Sub

    Private Sub Text237_Click(sender As System.Object, e As System.EventArgs) Handles Text237.Click
        T1 = 37
    End Sub

    Private Sub Text238_Click(sender As System.Object, e As System.EventArgs) Handles Text238.Click
        T1 = 38
    End Sub

    Private Sub Text239_Click(sender As System.Object, e As System.EventArgs) Handles Text239.Click
        T1 = 39
    End Sub

End Class
