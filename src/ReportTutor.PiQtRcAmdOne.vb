' Shows an edit form for the header record of a pro forma invoice (P/I) or quotation, then either
' saves it or returns to the EXPALL form. PiQtRcAmdOne arranges 21 text box and label pairs plus a
' flag field, scaled by ScrRate and ScrRate2. It fills defaults only into fields that are still
' blank, so values already loaded into the boxes are kept. The save handler checks the required
' fields, cleans three key fields through WildChrChk using the shared WCStr, WCChk and NewStr, and
' calls PiQtRcAdd or PiQtRcAmd depending on Para. The return handler closes the open recordsets
' and the connection before going back to EXPALL.
Imports ADODB
Imports Microsoft
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls ControlHide first, then makes visible and places only the controls this screen uses.
    ''' </summary>
    Sub PiQtRcAmdOne()
        ControlHide()

        ' These limits must match the MaxLen values chosen in the loop below, which size each
        ' box's width, so a change here needs the same change there.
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

        ' For an invoice when FF is "NO", the invoice number box is disabled, so the record key
        ' cannot be edited.
        If Para = "PIR" Then
            If FF = "NO" Then
                Text30.Enabled = False
            End If
        End If
        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = 0
        ' Vertical sizes scale by ScrRate and horizontal sizes by ScrRate2, on a base width of
        ' 9600.
        LblExp0.Height = ScrRate * 400
        LblExp0.Width = ScrRate2 * 9600
        If Para = "PIR" Then LblExp0.Text = "系統已調出這張官票[P/I]基本的記錄資料, 你可修改這些資料 !!!"
        If Para = "QTR" Then LblExp0.Text = "系統已調出這張報價單基本的記錄資料, 你可修改這些資料 !!!"

        ' Control names are built as "Text3" & V10, so V10 = 10 addresses Text310. The box width
        ' is ScrRate2*120*MaxLen. With ScrRate2 = 1, field 6 (MaxLen 3) is 360 wide and field 16
        ' (MaxLen 60) is 7200 wide.
        For V10 As Integer = 0 To 20
            If V10 = 0 Or V10 = 1 Or V10 = 2 Or V10 = 20 Then MaxLen = 14
            If V10 = 3 Or V10 = 14 Or V10 = 15 Then MaxLen = 15
            If V10 = 4 Or V10 = 5 Then MaxLen = 25
            If V10 = 6 Then MaxLen = 3
            If V10 = 7 Or V10 = 8 Or V10 = 9 Or V10 = 12 Then MaxLen = 7
            If V10 = 10 Then MaxLen = 8
            If V10 = 11 Or V10 = 13 Or V10 = 19 Then MaxLen = 1
            If V10 = 16 Or V10 = 17 Or V10 = 18 Then MaxLen = 60
            Me.Controls("Text3" & V10).Visible = True
            ' Even rows get a yellow box and a white label, which gives alternating stripes. Odd
            ' rows keep their designer colors.
            If V10 = 0 Or V10 = 2 Or V10 = 4 Or V10 = 6 Or V10 = 8 Or V10 = 10 Or V10 = 12 Or V10 = 14 Or V10 = 16 Or V10 = 18 Then Me.Controls("Text3" & V10).BackColor = Color.LightYellow
            ' Each row sits ScrRate*285 below the previous one, while boxes are ScrRate*300 tall,
            ' so neighbouring rows overlap slightly.
            Me.Controls("Text3" & V10).Top = LblExp0.Top + LblExp0.Height + ScrRate * V10 * 285 + (ScrRate * 50)
            Me.Controls("Text3" & V10).Left = 0
            Me.Controls("Text3" & V10).Height = ScrRate * 300
            Me.Controls("Text3" & V10).Width = ScrRate2 * 120 * MaxLen
            ' Clears the designer placeholder text so it is not mistaken for data or saved.
            If Me.Controls("Text3" & V10).Text = "TextBox1" Then Me.Controls("Text3" & V10).Text = ""
            Me.Controls("Label3" & V10).Visible = True
            If V10 = 0 Or V10 = 2 Or V10 = 4 Or V10 = 6 Or V10 = 8 Or V10 = 10 Or V10 = 12 Or V10 = 14 Or V10 = 16 Or V10 = 18 Then Me.Controls("Label3" & V10).BackColor = Color.White
            Me.Controls("Label3" & V10).Top = LblExp0.Top + LblExp0.Height + ScrRate * V10 * 285 + (ScrRate * 50)
            ' The label starts ScrRate2*100 to the right of its box. Its width is 9600 minus the
            ' box width, so the row spans roughly the base width.
            Me.Controls("Label3" & V10).Left = Me.Controls("Text3" & V10).Left + Me.Controls("Text3" & V10).Width + (ScrRate2 * 100)
            Me.Controls("Label3" & V10).Height = ScrRate * 300
            Me.Controls("Label3" & V10).Width = ScrRate2 * 9600 - Me.Controls("Text3" & V10).Width
        Next

        ' Narrows the last label so Label331 and Text331 can share that row on the right.
        Label320.Width = ScrRate2 * 4000 - Text320.Width

        Label331.Visible = True
        Label331.Top = Label320.Top
        ' These positions include Me.Left, so they change with the form's own Left value.
        Label331.Left = Me.Left + ScrRate2 * 4800
        Label331.Height = ScrRate * 300
        Label331.Width = Me.Left + ScrRate2 * 6800
        ' When MPUMK is "P", the flag box stays hidden and Label331 reports the invoice as already
        ' ordered. Otherwise the one-character box shows the current MPUMK value for editing.
        If MPUMK = "P" Then
            Text331.Visible = False
        Else
            Text331.Visible = True
            Text331.Top = Label331.Top
            Text331.Left = Me.Left + ScrRate2 * 6900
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
        ' Version "CN" labels freight per cubic meter. The same check sets the volume standard
        ' default to 2 instead of 1 further down.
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
            If Para = "QTR" Then
                Label331.Text = "如是樣品單請輸入[S}, 假報價輸[X] "
            Else
                Label331.Text = "如是樣品單請輸入[S}, 假官票輸[X] "
            End If
        End If
        ' Every listed Version gets US$. Any other Version leaves the currency blank.
        If Trim(Text36.Text) = "" Then
            If Version = "TW" Then
                Text36.Text = "US$"
            End If
            If Version = "CN" Then
                Text36.Text = "US$"
            End If
            If Version = "EN" Then
                Text36.Text = "US$"
            End If
        End If
        If Trim(Text37.Text) = "" Then
            ' The integer 0 becomes the text "0". The save check rejects a zero in either rate
            ' field, so the user must replace those defaults.
            Text37.Text = 0
        End If
        If Trim(Text38.Text) = "" Then
            Text38.Text = 0
        End If
        If Trim(Text33.Text) = "" Then
            ' Fills an empty issue date with today's date in month.day, year form.
            Text33.Text = Format(Today, "MM.dd, yyyy")
        End If
        If Trim(Text39.Text) = "" Then
            Text39.Text = 0
        End If
        If Trim(Text310.Text) = "" Then
            Text310.Text = 0
        End If
        If Trim(Text311.Text) = "" Then
            ' Defaults are 2 decimal places and profit method 4, which match what the labels
            ' describe as system defaults.
            Text311.Text = "2"
        End If
        If Trim(Text312.Text) = "" Then
            Text312.Text = 0
        End If
        If Trim(Text313.Text) = "" Then
            Text313.Text = "4"
        End If
        If Trim(Text319.Text) = "" Then
            If Version = "CN" Then
                Text319.Text = "2"
            Else
                Text319.Text = "1"
            End If
        End If


        CmdSave.Visible = True
        ' Places the buttons just below the last row. Text319.Height equals Text320.Height,
        ' because every box is ScrRate*300 tall.
        CmdSave.Top = Text320.Top + Text319.Height + ScrRate * 100
        CmdSave.Left = Text320.Left
        CmdSave.Width = ScrRate2 * 9600 / 2
        CmdSave.Height = ScrRate * 400
        CmdSave.Text = "輸入完成後可按 PageDown 或點此一下存檔"

        CmdEnd.Visible = True
        CmdEnd.Top = CmdSave.Top
        CmdEnd.Left = CmdSave.Left + CmdSave.Width
        CmdEnd.Width = ScrRate2 * 9600 / 2
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "返          回"

    End Sub

    Private Sub CmdSave_Click1(sender As System.Object, e As System.EventArgs) Handles CmdSave.Click
        ' Val returns 0 for text that is not numeric, so a rate such as "abc" fails the check the
        ' same way as 0.
        If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0 Then
            MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
            Exit Sub
        End If

        ' WildChrChk reads WCStr and overwrites WCChk and NewStr, so each field is loaded just
        ' before its own call and its result is used at once. When WCChk is "R", the replaced text
        ' is written back to the box.
        WCStr = Trim(Text30.Text)
        WildChrChk()
        If WCChk = "R" Then
            MsgBox("你在編 P/I,QT 編號時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
            Text30.Text = NewStr
        End If

        WCStr = Trim(Text31.Text)
        WildChrChk()
        If WCChk = "R" Then
            MsgBox("你在編客戶電腦檔名[客戶簡名]時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
            Text31.Text = NewStr
        End If

        WCStr = Trim(Text32.Text)
        WildChrChk()
        If WCChk = "R" Then
            MsgBox("你在編國家電腦檔名[國家代碼]時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
            Text32.Text = NewStr
        End If

        ' PIR and QTR amend an existing record. Every other Para value goes to the add routine.
        If Para <> "PIR" And Para <> "QTR" Then
            PiQtRcAdd()
        Else
            PiQtRcAmd()
        End If
    End Sub

    Private Sub CmdEnd_Click(sender As Object, e As System.EventArgs) Handles CmdEnd.Click

        CmdEnd.ForeColor = SystemColors.Control
        ' In the add and amend modes, for GoVer "LOCAL", each recordset whose flag is "Y" is
        ' closed and its flag cleared, so the flag state still matches what is really open.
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
            CloseRsConn()
            Me.Dispose()
            Me.Close()
            EXPALL.Show()
        End If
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
            CloseRsConn()
            Me.Dispose()
            Me.Close()
            EXPALL.Show()
        End If

        ' The record-edit modes only close the connection; they track no extra recordsets here.
        If Para = "PIR" Or Para = "QTR" Then
            CloseRsConn()
            Me.Dispose()
            Me.Close()
            EXPALL.Show()
        End If

    End Sub


End Class
