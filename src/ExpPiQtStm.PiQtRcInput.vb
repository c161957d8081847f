' Lays out and prefills the entry screen for a new P/I or quotation record, choosing the wording
' by Para ("ODAD" or "QTAD"). PiQtRcInput caps each text box's length, then places Text30–Text320
' and their captions Label30–Label320 in one column whose positions scale by ScrRate (vertical)
' and ScrRate2 (horizontal). Next it places the extra Text331/Label331 pair, fills only empty
' fields with defaults, and puts the save, exit and help buttons under the last row. In tutorial
' mode it fills the fields through TuTorPiQtRcFields and starts Timer1 instead of focusing the
' first box.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Width in characters for the text box being laid out in the loop; each pass overwrites it, so
    ''' only the current index's value is meaningful.
    ''' </summary>
    Dim MaxLen As Double

    ''' <summary>
    ''' Caption labels paired by suffix with Text30–Text320 and Text331; the loop finds them by
    ''' name, so renaming either side breaks the lookup.
    ''' </summary>
    Friend WithEvents Label331 As System.Windows.Forms.Label
    Friend WithEvents Label320 As System.Windows.Forms.Label
    Friend WithEvents Label319 As System.Windows.Forms.Label
    Friend WithEvents Label318 As System.Windows.Forms.Label
    Friend WithEvents Label317 As System.Windows.Forms.Label
    Friend WithEvents Label316 As System.Windows.Forms.Label
    Friend WithEvents Label315 As System.Windows.Forms.Label
    Friend WithEvents Label314 As System.Windows.Forms.Label
    Friend WithEvents Label313 As System.Windows.Forms.Label
    Friend WithEvents Label312 As System.Windows.Forms.Label
    Friend WithEvents Label311 As System.Windows.Forms.Label
    Friend WithEvents Label310 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label

    ''' <summary>
    ''' Runs after ControlHide, so only the controls made visible below show on the entry screen.
    ''' </summary>
    Sub PiQtRcInput()
        ControlHide()
        AA = 2
        Text30.MaxLength = 14
        Text31.MaxLength = 14   '! 客戶電腦檔案名稱 
        Text32.MaxLength = 14   '! 國家 
        Text33.MaxLength = 15   '! 發文日期 
        Text34.MaxLength = 25   '! 交貨條件 
        Text35.MaxLength = 25   '! 單價條件 
        Text36.MaxLength = 3    '! 報價使用貨幣 
        Text37.MaxLength = 7    '! 美金匯率 
        Text38.MaxLength = 7    '! 報價使用匯率 
        Text39.MaxLength = 7    '! 海運費 
        Text310.MaxLength = 8  '! 保險費率 
        Text311.MaxLength = 1  '! 小數點 
        Text312.MaxLength = 7  '! 固定百分比 
        Text313.MaxLength = 1  '! 利潤計算方式 
        Text314.MaxLength = 15  '! 經辦業務 
        Text315.MaxLength = 15  '! 輸入人員 
        Text316.MaxLength = 60  '! 客戶公司全名 
        Text317.MaxLength = 60  '! 地址 
        Text318.MaxLength = 60  '! 城市 
        Text319.MaxLength = 1  '! 計算標準 
        Text320.MaxLength = 14  '! 訂單編號 


        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = ScrRate2 * 150
        LblExp0.Height = ScrRate * 400
        LblExp0.Width = ScrRate2 * 5800

        LblExp1.Visible = True
        LblExp1.Top = ScrRate * 0
        LblExp1.Left = ScrRate2 * 5800
        LblExp1.Height = ScrRate * 400
        LblExp1.Width = ScrRate2 * 1400
        LblExp1.ForeColor = Color.Red
        LblExp1.Text = "[紅色為必填欄位]"

        If Para = "ODAD" Then LblExp0.Text = "建立一張新的官票[P/I]須要輸入一些基本的記錄資料, 請你將這些資料輸入"
        If Para = "QTAD" Then LblExp0.Text = "    建立一張新的報價單須要輸入一些基本的記錄資料, 請你將這些資料輸入"
        Dim I As Integer
        ' Indices 0 to 20 map to Text30…Text320, and each index matches exactly one MaxLen branch
        ' below, so MaxLen always holds that box's own MaxLength from the block above.
        For I = 0 To 20
            If I = 0 Or I = 1 Or I = 2 Or I = 20 Then MaxLen = 14
            If I = 3 Or I = 14 Or I = 15 Then MaxLen = 15
            If I = 4 Or I = 5 Then MaxLen = 25
            If I = 6 Then MaxLen = 3
            If I = 7 Or I = 8 Or I = 9 Or I = 12 Then MaxLen = 7
            If I = 10 Then MaxLen = 8
            If I = 11 Or I = 13 Or I = 19 Then MaxLen = 1
            If I = 16 Or I = 17 Or I = 18 Then MaxLen = 60

            Me.Controls("Text3" & I).Visible = True
            ' Even rows get a light yellow box and a white caption, giving alternating row
            ' shading.
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                Me.Controls("Text3" & I).BackColor = Color.LightYellow
            End If
            ' Rows are 285 units apart under the header; e.g. with I = 3 the top is ScrRate*(400 +
            ' 855 + 50) = ScrRate*1305.
            Me.Controls("Text3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            Me.Controls("Text3" & I).Left = ScrRate * 150
            Me.Controls("Text3" & I).Height = ScrRate * 300
            ' Width grows with MaxLen at 120 units per character, e.g. Text36 (MaxLen 3) is
            ' ScrRate2*360 wide and Text316 (MaxLen 60) is ScrRate2*7200.
            Me.Controls("Text3" & I).Width = ScrRate2 * 120 * MaxLen
            ' Clears the designer's placeholder text without touching real values kept from an
            ' earlier call.
            If Me.Controls("Text3" & I).Text = "TextBox1" Then Me.Controls("Text3" & I).Text = ""

            Me.Controls("Label3" & I).Visible = True
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then
                Me.Controls("Label3" & I).BackColor = Color.White
            End If
            Me.Controls("Label3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            Me.Controls("Label3" & I).Left = Me.Controls("Text3" & I).Left + Me.Controls("Text3" & I).Width + ScrRate2 * 100
            Me.Controls("Label3" & I).Height = ScrRate * 300
            ' The caption fills the rest of a 9600-unit line, e.g. beside Text316 it is
            ' ScrRate2*(9600 - 7200) = ScrRate2*2400 wide.
            Me.Controls("Label3" & I).Width = ScrRate2 * 9600 - Me.Controls("Text3" & I).Width
            '若是用 Me.Controls("TextBox1").Top = 0 這種方法的的語法, 只能處理與 TextBox1 同一階層的物件 [只有一個 . 時]
            '請參考 http://msdn.microsoft.com/zh-tw/library/y72d1xhk(VS.80).aspx
        Next I
        ' Overrides the loop's width for the last caption so it ends near ScrRate2*4000, leaving
        ' room for the Label331/Text331 pair on the same row.
        Label320.Width = ScrRate2 * 4000 - Text320.Width
        '  後面的新欄位內容
        Label331.Visible = True
        ' The extra pair shares the last row's top, so it sits to the right of Text320 rather than
        ' on a new line.
        Label331.Top = Label320.Top
        Label331.Left = ScrRate2 * 4800
        Label331.Height = ScrRate * 300
        Label331.Width = Me.Left + ScrRate2 * 6800

        Text331.Visible = True
        Text331.Top = Label331.Top
        Text331.Left = ScrRate2 * 7800
        Text331.Height = ScrRate * 300
        Text331.Width = ScrRate2 * 200
        Text331.MaxLength = 1
        Text331.Text = ""
        '      ********************************文字說明欄 *********************
        Label30.ForeColor = Color.Red : Label31.ForeColor = Color.Red : Label32.ForeColor = Color.Red : Label36.ForeColor = Color.Red : Label37.ForeColor = Color.Red : Label38.ForeColor = Color.Red
        If Para = "ODAD" Then Label30.Text = "官式發票編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號]"
        If Para = "QTAD" Then Label30.Text = "報價單編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號]"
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
        Label310.Text = "保險費率 如 0.000375, 0.005675...交貨條件為 CIF 時才需要 !!"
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

        If Para = "ODAD" Then Label331.Text = "如是樣品單請輸入[S}, 組合品副P/I 請輸[V] "
        If Para = "QTAD" Then Label331.Text = "無用途"

        ' Each default applies only when the field is blank after trimming, so values typed before
        ' the screen is rebuilt survive.
        If Trim(Text36.Text) = "" Then
            If Version = "TW" Then Text36.Text = "US$"
            If Version = "CN" Then Text36.Text = "US$"
            If Version = "EN" Then Text36.Text = "US$"
        End If
        If Trim(Text37.Text) = "" Then Text37.Text = 0
        If Trim(Text38.Text) = "" Then Text38.Text = 0
        ' The issue date defaults to the current date, converted to text by VB's implicit
        ' date-to-string conversion.
        If Trim(Text33.Text) = "" Then Text33.Text = Today
        If Trim(Text39.Text) = "" Then Text39.Text = 0
        If Trim(Text310.Text) = "" Then Text310.Text = 0
        If Trim(Text311.Text) = "" Then Text311.Text = "2"
        If Trim(Text312.Text) = "" Then Text312.Text = 0
        If Trim(Text313.Text) = "" Then
            ' CaseType "RT" or "HKS" defaults to profit method 2; every other case type gets
            ' method 4.
            If CaseType = "RT" Or CaseType = "HKS" Then Text313.Text = "2" Else Text313.Text = "4"
        End If
        If Trim(Text319.Text) = "" Then
            ' Volume standard 2 is CBM and 1 is CFT, matching the CN/other split that chose
            ' Label39's freight unit.
            If Version = "CN" Then Text319.Text = "2" Else Text319.Text = "1"
        End If
        CmdSave.Visible = True : CmdSave.ForeColor = Color.Red
        ' Text319 and Text320 share the same height, so this puts the buttons 50 units below the
        ' last row.
        CmdSave.Top = Text320.Top + Text319.Height + ScrRate * 50
        CmdSave.Left = Text320.Left
        ' Save and exit each take half of the 9600-unit line, with exit placed directly after
        ' save.
        CmdSave.Width = ScrRate2 * 9600 / 2
        CmdSave.Height = ScrRate * 400
        CmdSave.Text = "輸入完成後可按 PageDown 或點此一下存檔"

        CmdEnd.Visible = True
        CmdEnd.Top = CmdSave.Top
        CmdEnd.Left = CmdSave.Left + CmdSave.Width
        CmdEnd.Width = ScrRate2 * 9600 / 2
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "不存檔點此按鈕返回主畫面"
        '         ' 教學說明
        ExpBrarorexA.HelpCode = "PiQtRcinput"  '指定教學影片代號
        CmdHelp.Visible = True
        CmdHelp.Top = CmdEnd.Top + CmdEnd.Height + ScrRate * 10
        CmdHelp.Left = ScrRate2 * 50
        CmdHelp.Height = ScrRate * 400
        CmdHelp.Width = ScrRate2 * 9400
        CmdHelp.Text = "您可以點此按鈕看教學影片 # 2 [2分6秒處] 或 影片 # 5 [3分2秒處]. 看完將網頁縮小, 後面就不用重下載就可看 !"
        ' Only the "BIG" setup checks tutorial status; in that setup the first box gets no focus
        ' call when the tutorial is off.
        If NETORSIN = "BIG" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                TuTorPiQtRcFields()
                LblExp1.Visible = False
                LblExp0.Text = "教學模式下系統會自動填入必要的資料, 建議您不要更改 !! 看好後請您按 PageDown 鍵 !!"
                ExpBrarorexA.FlashObj = "PiQtRcinput" : TextFlash.Text = "0" : ExpBrarorexA.TimerClose = "N"  '起始閃爍設定
                ' Starts the flashing sequence at 300 ms ticks; the early exit skips the focus
                ' step so nothing interrupts the tutorial.
                Timer1.Enabled = True : Timer1.Interval = 300 : Timer1.Start()
                Exit Sub
            End If
        Else
            ' Puts the cursor in the record-number box so the user can start typing at once.
            Text30.Focus()
        End If
    End Sub
End Class
