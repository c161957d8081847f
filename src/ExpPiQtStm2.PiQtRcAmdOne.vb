' Builds and runs the edit screen for one P/I or quotation record, then handles saving, deleting
' and leaving it. PiQtRcAmdOne hides the form's controls, sets input limits, stacks twenty-one
' text box and label pairs in a column scaled by ScrRate and ScrRate2, fills prompts and default
' values, and places three buttons under the last row. Saving checks the required fields and
' cleans three codes through WildChrChk using the shared WCStr, WCChk and NewStr variables, then
' hands off to PiQtRcAdd or PiQtRcAmd depending on Para. Deleting and returning both call
' CloseRsConn before closing the form and showing EXPALL.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Public Sub PiQtRcAmdOne()
        ControlHide()
        ' These limits must agree with the MaxLen cases in the loop below, which size each box
        ' from the same numbers; changing one without the other leaves a box too wide or too
        ' narrow for its text.
        Text30.MaxLength = 14
        Text31.MaxLength = 14
        Text32.MaxLength = 14
        Text33.MaxLength = 15
        Text34.MaxLength = 25
        Text35.MaxLength = 25
        Text36.MaxLength = 3
        Text37.MaxLength = 7
        Text38.MaxLength = 7
        Text39.MaxLength = 7
        Text310.MaxLength = 8
        Text311.MaxLength = 1
        Text312.MaxLength = 7
        Text313.MaxLength = 1
        Text314.MaxLength = 15
        Text315.MaxLength = 15
        Text316.MaxLength = 60
        Text317.MaxLength = 60
        Text318.MaxLength = 60
        Text319.MaxLength = 1
        Text320.MaxLength = 14
        If Para = "PIR" Then
            ' In PIR mode with FF set to "NO" the number box is locked, so the P/I number cannot
            ' be changed.
            If FF = "NO" Then Text30.Enabled = False
        End If
        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = 0
        LblExp0.Height = ScrRate * 400
        LblExp0.Width = ScrRate2 * 9600
        If Para = "PIR" Then LblExp0.Text = "系統已調出這張官票[P/I]基本的記錄資料, 你可修改這些資料 !!!"
        If Para = "QTR" Then LblExp0.Text = "系統已調出這張報價單基本的記錄資料, 你可修改這些資料 !!!"
        For I As Integer = 0 To 20
            If I = 0 Or I = 1 Or I = 2 Or I = 20 Then MaxLen = 14
            If I = 3 Or I = 14 Or I = 15 Then MaxLen = 15
            If I = 4 Or I = 5 Then MaxLen = 25
            If I = 6 Then MaxLen = 3
            If I = 7 Or I = 8 Or I = 9 Or I = 12 Then MaxLen = 7
            If I = 10 Then MaxLen = 8
            If I = 11 Or I = 13 Or I = 19 Then MaxLen = 1
            If I = 16 Or I = 17 Or I = 18 Then MaxLen = 60
            Me.Controls("Text3" & I).Visible = True
            ' Even rows get a yellow box and a white label, so the rows alternate in colour.
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                Me.Controls("Text3" & I).BackColor = Color.LightYellow
            End If
            ' Rows sit 285 apart but are 300 tall, so they overlap by 15. With ScrRate 1, row 2
            ' starts at 400 + 570 + 50 = 1020.
            Me.Controls("Text3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            Me.Controls("Text3" & I).Left = 0
            Me.Controls("Text3" & I).Height = ScrRate * 300
            ' Each allowed character gets 120 units of width, so a 60-character field is 7200 wide
            ' at ScrRate2 1.
            Me.Controls("Text3" & I).Width = ScrRate2 * 120 * MaxLen
            ' Replaces the default designer text, so an unfilled box starts empty.
            If Me.Controls("Text3" & I).Text = "TextBox1" Then Me.Controls("Text3" & I).Text = ""
            Me.Controls("Label3" & I).Visible = True
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                Me.Controls("Label3" & I).BackColor = Color.White
            End If
            Me.Controls("Label3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            ' Each label starts 100 to the right of its box. Its width is 9600 minus the box
            ' width, so the box and label together span about the banner's width.
            Me.Controls("Label3" & I).Left = Me.Controls("Text3" & I).Left + Me.Controls("Text3" & I).Width + ScrRate2 * 100
            Me.Controls("Label3" & I).Height = ScrRate * 300
            Me.Controls("Label3" & I).Width = ScrRate2 * 9600 - Me.Controls("Text3" & I).Width
        Next I
        ' Label320 is narrowed to a 4000-wide row so Label331 and Text331 fit beside it at 4800
        ' and 6900.
        Label320.Width = ScrRate2 * 4000 - Text320.Width
        Label331.Visible = True
        Label331.Top = Label320.Top
        Label331.Left = ScrRate2 * 4800
        Label331.Height = ScrRate * 300
        Label331.Width = Me.Left + ScrRate2 * 6800
        ' When MPUMK is "P" the record is marked as ordered, so the flag box is hidden. Otherwise
        ' the box shows the current MPUMK for entering S or X.
        If MPUMK = "P" Then
            Text331.Visible = False
        Else
            Text331.Visible = True
            Text331.Top = Label331.Top
            Text331.Left = ScrRate2 * 6900
            Text331.Height = ScrRate * 300
            Text331.Width = ScrRate2 * 200
            Text331.MaxLength = 1
            Text331.Text = MPUMK
        End If

        If Para = "PIR" Then Label30.Text = "官式發票編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號]"
        If Para = "QTR" Then Label30.Text = "報價單編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號]"
        Label31.Text = "客戶電腦檔名 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號] "
        Label32.Text = "國家電腦檔名 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號] "
        Label33.Text = "發文日期 [最多  15 碼, [選擇性欄位]"
        Label34.Text = "最終交貨條件 [最多 25 碼, 如 FOB, C&F, CIF...等"
        Label35.Text = "單價交貨條件 [最多 25 碼, 如果與最終交貨條件一樣就不用填 !"
        Label36.Text = "報價使用貨幣 [如 US$, NT$, RMB, HK$ ...ETC. 固定 3 碼]"
        Label37.Text = "美金基準匯率 [此欄請輸入數字, 系統統計時會依此匯率計算接單出貨統計]"
        Label38.Text = "報價使用匯率 [此欄請輸入數字, 是報價使用貨幣與本國貨幣的兌換率, 如 US$ 1 = NT$33.534..ETC.]"
        If Version = "CN" Then
            Label39.Text = "1 CBM 海運費 [此欄請輸入數字, 要根據報價使用貨幣的不同去換算.]"
        Else
            Label39.Text = "1 CFT 海運費 [此欄請輸入數字, 要根據報價使用貨幣的不同去換算.]"
        End If
        Label310.Text = "保險費率 如 0.000375, 0.005675..."
        Label311.Text = "小數點取幾位 [系統內定為 2 位, 最多可到 4 位"
        Label312.Text = "固定 % 比利潤 [此欄請輸入數字, 如果有填的話, 系統可根據此比率算單價 !"
        Label313.Text = "利潤計算方式 [共有 4 種計算利潤的方式, 系統內定為第 4 種"
        Label314.Text = "我方經辦業務 [最多 15 碼, ] [選擇性欄位]"
        Label315.Text = "我方輸入人員 [最多 15 碼, ] [選擇性欄位]"
        Label316.Text = "客戶公司全名 [最多 60 碼]"
        Label317.Text = "地址[門牌,巷弄, 街道]"
        Label318.Text = "城市國家[輸入城市,國家]"
        Label319.Text = "材積計算標準 1. CFT(Cubic Feet)  2. CBM(Cubic Meter)"
        Label320.Text = "客戶訂單編號"
        If MPUMK = "P" Then
            Label331.Text = "此官式發票已經下單 !! "
        Else
            If Para = "QTR" Then Label331.Text = "如是樣品單請輸入[S}, 假報價輸[X] "
            If Para <> "QTR" Then Label331.Text = "如是樣品單請輸入[S}, 假官票輸[X] "
        End If

        ' Each of the three Version branches sets US$; any other Version leaves the currency
        ' blank.
        If Trim(Text36.Text) = "" Then
            If Version = "TW" Then Text36.Text = "US$"
            If Version = "CN" Then Text36.Text = "US$"
            If Version = "EN" Then Text36.Text = "US$"
        End If
        ' Rates default to 0, but saving rejects a 0 in Text37 or Text38, so the user must enter
        ' both rates before a save succeeds.
        If Trim(Text37.Text) = "" Then Text37.Text = 0
        If Trim(Text38.Text) = "" Then Text38.Text = 0
        ' An empty issue date is filled with today's date in month.day, year form.
        If Trim(Text33.Text) = "" Then Text33.Text = Format(Today, "MM.dd, yyyy")
        If Trim(Text39.Text) = "" Then Text39.Text = 0
        If Trim(Text310.Text) = "" Then Text310.Text = 0
        If Trim(Text311.Text) = "" Then Text311.Text = "2"
        If Trim(Text312.Text) = "" Then Text312.Text = 0
        If Trim(Text313.Text) = "" Then Text313.Text = "4"
        If Trim(Text319.Text) = "" Then
            If Version = "CN" Then
                Text319.Text = "2"
            Else
                Text319.Text = "1"
            End If
        End If

        CmdSave.Visible = True
        ' The button row sits below Text320, offset by one box height (Text319's height, equal to
        ' every box's) plus a margin of 100.
        CmdSave.Top = Text320.Top + Text319.Height + ScrRate * 100
        CmdSave.Left = Text320.Left
        ' Save takes half of the 9600 width and the other two buttons a quarter each, placed left
        ' to right.
        CmdSave.Width = ScrRate2 * 9600 / 2
        CmdSave.Height = ScrRate * 400
        CmdSave.Text = "輸入完成後可按 PageDown 或點此一下存檔"

        CmdToWord.Visible = True
        CmdToWord.Top = CmdSave.Top
        CmdToWord.Left = CmdSave.Left + CmdSave.Width
        CmdToWord.Width = ScrRate2 * 9600 / 4
        CmdToWord.Height = ScrRate * 400
        CmdToWord.Text = "刪除此筆記錄"

        CmdEnd.Visible = True
        CmdEnd.Top = CmdSave.Top
        CmdEnd.Left = CmdToWord.Left + CmdToWord.Width
        CmdEnd.Width = ScrRate2 * 9600 / 4
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "返          回"
        CmdEnd.Visible = True
    End Sub

    Private Sub CmdToWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdToWord.Click
        ' This button is captioned as delete. It removes the current Rs2 row and writes the change
        ' with Update before the connection is closed, so Rs2 must still be positioned on the
        ' edited record.
        Rs2.Delete()
        Rs2.Update()
        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub CmdSave_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' Val returns 0 for non-numeric text, so a rate typed as letters fails this check just
        ' like an empty one.
        If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0 Then
            MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
        Else
            ' WildChrChk works through the shared WCStr, WCChk and NewStr variables, so each field
            ' is loaded into WCStr just before its own call. A result of "R" means NewStr holds
            ' the replaced text.
            WCStr = Trim(Text30.Text)
            Call WildChrChk()
            If WCChk = "R" Then
                MsgBox("你在編 P/I,QT 編號時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                Text30.Text = NewStr
            End If
            WCStr = Trim(Text31.Text)
            Call WildChrChk()
            If WCChk = "R" Then
                MsgBox("你在編客戶電腦檔名[客戶簡名]時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                Text31.Text = NewStr
            End If
            WCStr = Trim(Text32.Text)
            Call WildChrChk()
            If WCChk = "R" Then
                MsgBox("你在編國家電腦檔名[國家代碼]時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                Text32.Text = NewStr
            End If
            ' Any mode other than PIR or QTR saves the form as a new record; PIR and QTR amend the
            ' record that was loaded.
            If Para <> "PIR" And Para <> "QTR" Then
                Call PiQtRcAdd()
            Else
                Call PiQtRcAmd()
            End If
        End If
    End Sub

    Private Sub CmdEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        CmdEnd.ForeColor = System.Drawing.SystemColors.Control
        ' In add modes on a LOCAL setup, each auxiliary record set is closed only if its flag says
        ' it is open. Clearing the flag afterwards keeps it from being closed twice.
        If Para = "ODAD" Or Para = "QTAD" Then
            If GoVer = "LOCAL" Then
                If RsOpAuto = "Y" Then
                    RsAuto.Close()
                    RsOpAuto = ""
                End If
                If RsOpQtst = "Y" Then
                    RsQtst.Close()
                    RsOpQtst = ""
                End If
                If RsOpOdst = "Y" Then
                    RsOdst.Close()
                    RsOpOdst = ""
                End If
            End If
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
        ' Amend and price modes go through the same cleanup steps as the add modes.
        If Para = "ODAM" Or Para = "QTAM" Or Para = "QTPRC" Or Para = "PIPRC" Then
            If GoVer = "LOCAL" Then
                If RsOpAuto = "Y" Then
                    RsAuto.Close()
                    RsOpAuto = ""
                End If
                If RsOpQtst = "Y" Then
                    RsQtst.Close()
                    RsOpQtst = ""
                End If
                If RsOpOdst = "Y" Then
                    RsOdst.Close()
                    RsOpOdst = ""
                End If
            End If
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
        ' PIR and QTR screens only close the main connection. For any Para value not listed here,
        ' the click changes only the button's text colour.
        If Para = "PIR" Or Para = "QTR" Then
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

End Class
