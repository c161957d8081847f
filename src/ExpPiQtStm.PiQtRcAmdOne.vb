' Lays out and handles an edit screen for an existing P/I or quotation record; the shared Para
' value ("PIR" or "QTR") selects the wording and some rules. PiQtRcAmdOne sets field limits,
' stacks the 21 input boxes Text30 to Text320 with their captions, fills blank fields with
' defaults, and shows the save, delete and return buttons. Saving checks the required fields,
' rewrites wildcard characters through WildChrChk, then passes control to PiQtRcAdd or PiQtRcAmd
' according to Para. Delete removes the current Rs2 row; return closes recordsets and the
' connection, then shows EXPALL.
Imports ADODB
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Keeps whatever values the boxes already hold and only fills the ones left blank, so the
    ''' record's data must be loaded into the Text3 boxes before this runs.
    ''' </summary>
    Public Sub PiQtRcAmdOne()
        ControlHide()
        ' These limits must match the MaxLen table in the loop below, because that table sets each
        ' box's width at 120 units per allowed character.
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
        ' On a P/I, the number box is locked when FF is "NO".
        If Para = "PIR" Then '官式發票不可改的欄位
            If FF = "NO" Then
                Text30.Enabled = False
            End If
        End If
        LblExp0.Visible = True
        ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2 throughout this
        ' method.
        LblExp0.Top = ScrRate * 0
        LblExp0.Left = ScrRate2 * 150
        LblExp0.Height = ScrRate * 400
        LblExp0.Width = ScrRate2 * 9600
        If Para = "PIR" Then
            LblExp0.Text = "系統已調出這張官票[P/I]基本的記錄資料, 你可修改這些資料 !!!"
        End If
        If Para = "QTR" Then
            LblExp0.Text = "系統已調出這張報價單基本的記錄資料, 你可修改這些資料 !!!"
        End If

        ' Every K from 0 to 20 falls into exactly one branch, so the shared MaxLen is always set
        ' before use; for example K = 16 gives 60, a box width of ScrRate2 * 7200.
        For K As Integer = 0 To 20
            If K = 0 Or K = 1 Or K = 2 Or K = 20 Then
                MaxLen = 14
            End If
            If K = 3 Or K = 14 Or K = 15 Then
                MaxLen = 15
            End If
            If K = 4 Or K = 5 Then
                MaxLen = 25
            End If
            If K = 6 Then
                MaxLen = 3
            End If
            If K = 7 Or K = 8 Or K = 9 Or K = 12 Then
                MaxLen = 7
            End If
            If K = 10 Then
                MaxLen = 8
            End If
            If K = 11 Or K = 13 Or K = 19 Then
                MaxLen = 1
            End If
            If K = 16 Or K = 17 Or K = 18 Then
                MaxLen = 60
            End If
            ' Controls are found by name, so K = 10 looks up "Text310"; a missing control would
            ' return Nothing and the property access would throw.
            Me.Controls("Text3" & K).Visible = True
            ' Even rows get a light yellow box and a white caption, striping the list.
            If K = 0 Or K = 2 Or K = 4 Or K = 6 Or K = 8 Or K = 10 Or K = 12 Or K = 14 Or K = 16 Or K = 18 Then
                Me.Controls("Text3" & K).BackColor = Color.LightYellow
            End If
            ' Rows sit 285 units apart, starting 50 below the banner; for example, K = 2 starts
            ' ScrRate * 620 below the banner's bottom.
            Me.Controls("Text3" & K).Top = LblExp0.Top + LblExp0.Height + ScrRate * K * 285 + ScrRate * 50
            Me.Controls("Text3" & K).Left = ScrRate2 * 150
            Me.Controls("Text3" & K).Height = ScrRate * 300
            Me.Controls("Text3" & K).Width = ScrRate2 * 120 * MaxLen
            ' Clears the designer's placeholder text so it is not saved as data.
            If Me.Controls("Text3" & K).Text = "TextBox1" Then
                Me.Controls("Text3" & K).Text = ""
            End If

            Me.Controls("Label3" & K).Visible = True
            If K = 0 Or K = 2 Or K = 4 Or K = 6 Or K = 8 Or K = 10 Or K = 12 Or K = 14 Or K = 16 Or K = 18 Then
                Me.Controls("Label3" & K).BackColor = Color.White
            End If
            Me.Controls("Label3" & K).Top = LblExp0.Top + LblExp0.Height + ScrRate * K * 285 + ScrRate * 50
            Me.Controls("Label3" & K).Left = Me.Controls("Text3" & K).Left + Me.Controls("Text3" & K).Width + ScrRate2 * 100
            Me.Controls("Label3" & K).Height = ScrRate * 300
            ' The caption takes the rest of the 9600-unit row after its box, so longer boxes get
            ' shorter captions.
            Me.Controls("Label3" & K).Width = ScrRate2 * 9600 - Me.Controls("Text3" & K).Width
        Next K
        ' Shortens the last caption so Label331 and Text331 fit on the same row at 4800 and 7800.
        Label320.Width = ScrRate2 * 4000 - Text320.Width
        Label331.Visible = True
        Label331.Top = Label320.Top
        Label331.Left = ScrRate2 * 4800
        Label331.Height = ScrRate * 300
        Label331.Width = Me.Left + ScrRate2 * 6800
        ' When MPUMK is "P", the flag box is hidden but still receives the value, so the flag is
        ' saved unchanged and cannot be edited.
        If MPUMK = "P" Then
            Text331.Visible = False
            Text331.Text = MPUMK
        Else
            Text331.Visible = True
            Text331.Top = Label331.Top
            Text331.Left = ScrRate2 * 7800
            Text331.Height = ScrRate * 300
            Text331.Width = ScrRate2 * 200
            Text331.MaxLength = 1
            Text331.Text = MPUMK
        End If

        If Para = "PIR" Then
            Label30.Text = "官式發票編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號]"
        End If
        If Para = "QTR" Then
            Label30.Text = "報價單編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號]"
        End If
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
        ' The GoTo skips the later caption assignments, so the "P" message wins over the quotation
        ' text, and the S/V prompt shows only for P/I records not yet ordered.
        If MPUMK = "P" Then
            Label331.Text = "此官式發票已經下單 !! "
            GoTo 44
        End If


        If Para = "QTR" Then
            Label331.Text = "無用途"
            GoTo 44
        End If
        Label331.Text = "如是樣品單請輸入[S}, 組合品副P/I 請輸[V] "
44:
        '******************************************系統自動將欄位填入的資料 *****************************************

        If Trim(Text36.Text) = "" Then '貨幣
            ' All three known versions default to US$; any other Version leaves the currency
            ' blank.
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
            ' The two rates default to 0, which the save check rejects, so the user must enter
            ' both.
            Text37.Text = 0
        End If
        If Trim(Text38.Text) = "" Then
            Text38.Text = 0
        End If
        If Trim(Text33.Text) = "" Then '發文日期
            ' Shows the month and day separated by a period, then a comma and the four-digit year.
            Text33.Text = Format(Today, "MM.dd, yyyy")
        End If
        If Trim(Text39.Text) = "" Then
            Text39.Text = 0
        End If
        If Trim(Text310.Text) = "" Then
            Text310.Text = 0
        End If
        If Trim(Text311.Text) = "" Then
            Text311.Text = "2"
        End If
        If Trim(Text312.Text) = "" Then
            Text312.Text = 0
        End If
        If Trim(Text313.Text) = "" Then
            Text313.Text = "4"
        End If


        ' CN defaults to 2 (CBM) and other versions to 1 (CFT), matching the Label39 caption
        ' chosen above.
        If Trim(Text319.Text) = "" Then '材積計算方式
            If Version = "CN" Then
                Text319.Text = "2"
            Else
                Text319.Text = "1"
            End If
        End If

        CmdSave.Visible = True
        ' Places the save button one row below Text320; the three buttons share that row, taking
        ' one half and two quarters of the 9600-unit width.
        CmdSave.Top = Text320.Top + Text319.Height + ScrRate * 100
        CmdSave.Left = Text320.Left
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

    Private Sub CmdToWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdToWord.Click
        ' Deletes the row Rs2 is positioned on without asking for confirmation, and commits it
        ' before CloseRsConn releases the recordset.
        Rs2.Delete(AffectEnum.adAffectCurrent)
        Rs2.Update()
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub CmdSave_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' Val returns 0 for non-numeric text, so a rate such as "abc" is rejected the same as 0.
        If Trim(Text30.Text) = "" Or Trim(Text31.Text) = "" Or Trim(Text32.Text) = "" Or Val(Trim(Text37.Text)) = 0 Or Val(Trim(Text38.Text)) = 0 Then
            MsgBox("輸入規則不合 !! 1. 官票, 報價號碼不得空白  2. 客戶, 國家檔名不能空白  3. 兩種匯率不能為 0 !! 您得重新輸入 !!")
            Exit Sub
        End If

        ' WildChrChk reads WCStr and reports back through WCChk and NewStr, so each field must be
        ' assigned to WCStr just before its call.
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
        ' Any Para other than "PIR" or "QTR" means this screen is entering a new record.
        If Para <> "PIR" And Para <> "QTR" Then  '增加新記錄
            Call PiQtRcAdd()
        Else  '修改記錄
            PiQtRcAmd()
        End If
    End Sub

    Private Sub CmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        Me.CmdEnd.ForeColor = System.Drawing.SystemColors.Control
        ' In LOCAL mode, each extra recordset is closed only if its flag is "Y", and the flag is
        ' cleared so a later close is not repeated.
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
            Me.Close()
            EXPALL.Show()
        End If
        ' Edit screens only close the main connection; for any Para not listed here, the button
        ' closes nothing.
        If Para = "PIR" Or Para = "QTR" Then  '關閉資料庫
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

End Class
