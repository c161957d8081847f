' Lays out and pre-fills the data-entry screen for a new record on this form, reached through
' PiQtRcInput. The screen has 21 text boxes, Text30 to Text320, each paired with a caption Label30
' to Label320, plus an extra flag row. It sizes and stacks each pair in a loop, then sets captions
' and fills in default values. The wording depends on Para ("ODAD" or "QTAD"), and units and
' defaults depend on Version and CaseType. It finishes with the save, exit and help buttons, and
' either starts tutor mode or focuses the first field.
Imports System.IO.File
Imports ADODB
Imports JRO
Imports ADOX
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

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
    ''' Holds the width of the current row in characters while the layout loop runs; it is
    ''' recomputed for every I, so no value carries over between rows.
    ''' </summary>
    Dim MaxLen As Double
    Public Sub PiQtRcInput()

        ControlHide()
        AA = 2
        ' These input limits must match the MaxLen table in the loop below, which sizes each box;
        ' changing one without the other makes a box wider or narrower than its allowed text.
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


        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = ScrRate2 * 150
        LblExp0.Height = ScrRate * 400
        LblExp0.Width = ScrRate2 * 5800

        LblExp1.Visible = True
        LblExp1.Top = 0
        LblExp1.Left = ScrRate2 * 5800
        LblExp1.Height = ScrRate * 400
        LblExp1.Width = ScrRate2 * 1400
        LblExp1.ForeColor = System.Drawing.Color.Red
        LblExp1.Text = "[紅色為必填欄位]"

        If Para = "ODAD" Then
            LblExp0.Text = "建立一張新的官票[P/I]須要輸入一些基本的記錄資料, 請你將這些資料輸入"
        End If
        If Para = "QTAD" Then
            LblExp0.Text = "    建立一張新的報價單須要輸入一些基本的記錄資料, 請你將這些資料輸入"
        End If

        For I As Integer = 0 To 20

            If I = 0 Or I = 1 Or I = 2 Or I = 20 Then
                MaxLen = 14
            End If
            If I = 3 Or I = 14 Or I = 15 Then
                MaxLen = 15
            End If
            If I = 4 Or I = 5 Then
                MaxLen = 25
            End If
            If I = 6 Then
                MaxLen = 3
            End If
            If I = 7 Or I = 8 Or I = 9 Or I = 12 Then
                MaxLen = 7
            End If
            If I = 10 Then
                MaxLen = 8
            End If
            If I = 11 Or I = 13 Or I = 19 Then
                MaxLen = 1
            End If
            If I = 16 Or I = 17 Or I = 18 Then
                MaxLen = 60
            End If

            Me.Controls("Text3" & I).Visible = True
            ' Even rows get a light yellow box and a white caption; odd rows keep their designer
            ' colours, giving alternating bands.
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or _
            I = 18 Then
                Me.Controls("Text3" & I).BackColor = System.Drawing.Color.LightYellow
            End If
            ' Rows start ScrRate * 50 below LblExp0 and are ScrRate * 285 apart, so row 3 sits at
            ' LblExp0.Height + ScrRate * 905 because LblExp0.Top is 0.
            Me.Controls("Text3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            Me.Controls("Text3" & I).Left = ScrRate2 * 150
            Me.Controls("Text3" & I).Height = ScrRate * 300
            ' The box width scales with the field length: for MaxLen 14 it is ScrRate2 * 1680, and
            ' for MaxLen 60 it is ScrRate2 * 7200.
            Me.Controls("Text3" & I).Width = ScrRate2 * 120 * MaxLen

            ' Clears the designer's default "TextBox1" text but keeps any real value already
            ' entered.
            If Me.Controls("Text3" & I).Text = "TextBox1" Then Me.Controls("Text3" & I).Text = ""

            Me.Controls("Label3" & I).Visible = True
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or _
            I = 18 Then
                Me.Controls("Label3" & I).BackColor = System.Drawing.Color.White
            End If
            Me.Controls("Label3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            Me.Controls("Label3" & I).Left = Me.Controls("Text3" & I).Left + Me.Controls("Text3" & I).Width + ScrRate2 * 100
            Me.Controls("Label3" & I).Height = ScrRate * 300
            ' The caption takes the rest of a fixed ScrRate2 * 9600 span, so a 60-character row
            ' leaves ScrRate2 * 2400 for its caption.
            Me.Controls("Label3" & I).Width = ScrRate2 * 9600 - Me.Controls("Text3" & I).Width

        Next I
        ' Row 20 is narrowed after the loop so that Label331 and Text331 can share its line, since
        ' they copy Label320's Top.
        Label320.Width = ScrRate2 * 4000 - Text320.Width
        Label331.Visible = True
        Label331.Top = Label320.Top
        Label331.Left = ScrRate2 * 4800
        Label331.Height = ScrRate * 300
        Label331.Width = Me.Left + ScrRate2 * 6800
        Text331.Visible = True
        Text331.Top = Label331.Top
        Text331.Left = ScrRate2 * 7400
        Text331.Height = ScrRate * 300
        Text331.Width = ScrRate2 * 200
        Text331.MaxLength = 1
        Text331.Text = ""

        ' These red captions mark rows 0, 1, 2, 6, 7 and 8, matching the red notice shown in
        ' LblExp1.
        Label30.ForeColor = System.Drawing.Color.Red
        Label31.ForeColor = System.Drawing.Color.Red
        Label32.ForeColor = System.Drawing.Color.Red
        Label36.ForeColor = System.Drawing.Color.Red
        Label37.ForeColor = System.Drawing.Color.Red
        Label38.ForeColor = System.Drawing.Color.Red

        If Para = "ODAD" Then
            Label30.Text = "官式發票編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 - 這個符號]"
        End If
        If Para = "QTAD" Then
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
        If Para = "ODAD" Then
            Label331.Text = "如是樣品單請輸入[S}, 假官票輸[X] "
        End If
        If Para = "QTAD" Then
            Label331.Text = "如是樣品單請輸入[S}, 假報價輸[X] "
        End If

        ' Every default below is written only when the field is empty after trimming, so values
        ' from an earlier pass are kept. If Version is not TW, CN or EN, the currency stays blank.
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
            ' The number 0 is converted to the string "0" implicitly.
            Text37.Text = 0
        End If
        If Trim(Text38.Text) = "" Then
            Text38.Text = 0
        End If

        If Trim(Text33.Text) = "" Then
            ' Today is turned into text using the current culture's date format.
            Text33.Text = Today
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
            ' The profit method defaults to 2 for CaseType RT or HKS and to 4 otherwise, matching
            ' the "default is method 4" caption.
            If CaseType = "RT" Or CaseType = "HKS" Then
                Text313.Text = "2"
            Else
                Text313.Text = "4"
            End If
        End If
        If Trim(Text319.Text) = "" Then
            ' Per the Label319 caption, 2 means CBM and 1 means CFT, so the CN version defaults to
            ' cubic metres.
            If Version = "CN" Then
                Text319.Text = "2"
            Else
                Text319.Text = "1"
            End If
        End If

        CmdSave.Visible = True
        CmdSave.ForeColor = System.Drawing.Color.Red
        ' Every row box is ScrRate * 300 high, so adding Text319.Height places the buttons
        ' directly below row 20.
        CmdSave.Top = Text320.Top + Text319.Height + 50 * ScrRate
        CmdSave.Left = Text320.Left
        ' Save and exit each take half of the ScrRate2 * 9600 span and sit side by side.
        CmdSave.Width = ScrRate2 * 9600 / 2
        CmdSave.Height = ScrRate * 400
        CmdSave.Text = "輸入完成後可按 PageDown 或點此一下存檔"

        CmdEnd.Visible = True
        CmdEnd.Top = CmdSave.Top
        CmdEnd.Left = CmdSave.Left + CmdSave.Width
        CmdEnd.Width = ScrRate2 * 9600 / 2
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "不存檔點此按鈕返回主畫面"

        ' Sets the help key before the help button is shown, so the help button opens the entry
        ' for this screen.
        ExpBrarorexA.HelpCode = "PiQtRcinput"

        CmdHelp.Visible = True
        CmdHelp.Top = CmdEnd.Top + CmdEnd.Height + ScrRate * 10
        CmdHelp.Left = ScrRate2 * 50
        CmdHelp.Height = ScrRate * 400
        CmdHelp.Width = ScrRate2 * 9400
        CmdHelp.Text = "如果你還不清礎知道這些欄位的用途, 請點此按鈕看說明 !!!"

        ' When NETORSIN is "BIG" and TutorStatus is Y or X, the fields are auto-filled and Timer1
        ' is started every 300 ms with FlashObj set to this screen. When NETORSIN is "BIG" but
        ' tutor mode is off, no control is focused here; only the other branch focuses Text30.
        If NETORSIN = "BIG" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                TuTorPiQtRcFields()
                LblExp1.Visible = False
                LblExp0.Text = "教學模式下系統會自動填入必要的資料, 建議您不要更改 !! 看好後請您按 PageDown 鍵 !!"
                ExpBrarorexA.FlashObj = "PiQtRcinput"
                TextFlash.Text = "0"
                ExpBrarorexA.TimerClose = "N"
                Timer1.Enabled = True : Timer1.Interval = 300 : Timer1.Start()
            End If
        Else
            Text30.Focus()
        End If
    End Sub
End Class
