' Builds the entry screen for a new pro forma invoice or quotation record, then fills in starting
' values. PiQtRcInput first sets the typing limit of each box. It then lays out 21 text boxes,
' Text30 through Text320, in one column, each with its label to the right, and sizes each box from
' the MaxLen field. The form's Para, Version and CaseType fields choose the wording and the
' default values. The save, end and help buttons go below the column. When TutorStatus is "Y" or
' "X", the screen switches to a tutorial view: TuTorPiQtRcFields fills the fields, saving is
' disabled, and LblExp20 explains the red fields. A next-step or next-page button is armed through
' STEPPAGE and FlashObj, chosen by ExpTableStru.PIQT. Every control in the loops is looked up by a
' name built as "Text3"/"Label3" plus an index, so controls must keep that naming.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of characters for the row being laid out. The loop below multiplies it by 120 to get
    ''' the box width, so row 16 (60 characters) is 7200 * ScrRate2 wide.
    ''' </summary>
    Dim MaxLen As Double

    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label

    Sub PiQtRcInput()
        ControlHide()
        AA = 2
        ' These limits must match the MaxLen table in the loop, so that each box is wide enough
        ' for what it accepts. Several labels also state the same limits to the user.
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
        LblExp0.Left = 0
        ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones. LblExp1 starts at
        ' 5100, where LblExp0 ends, so the two header labels sit side by side.
        LblExp0.Height = ScrRate * 400
        LblExp0.Width = ScrRate2 * 5100

        LblExp1.Visible = True
        LblExp1.Top = 0
        LblExp1.Left = ScrRate2 * 5100
        LblExp1.Height = ScrRate * 400
        LblExp1.Width = ScrRate2 * 1400
        LblExp1.ForeColor = Color.Red
        LblExp1.Text = "[紅色為必填欄位]"
        ' For a Para other than "ODAD" or "QTAD", LblExp0 keeps whatever text it already has.
        If Para = "ODAD" Then LblExp0.Text = "建立一張新的官票[P/I]須要輸入一些基本的記錄資料, 請你將這些資料輸入"
        If Para = "QTAD" Then LblExp0.Text = "    建立一張新的報價單須要輸入一些基本的記錄資料, 請你將這些資料輸入"
        Dim I As Integer
        ' Indices 0 to 20 give the names Text30 to Text320 by string concatenation. For example,
        ' index 10 gives "Text310".
        For I = 0 To 20
            ' Each index from 0 to 20 matches exactly one of these branches, so no row inherits
            ' the previous row's MaxLen.
            If I = 0 Or I = 1 Or I = 2 Or I = 20 Then MaxLen = 14
            If I = 3 Or I = 14 Or I = 15 Then MaxLen = 15
            If I = 4 Or I = 5 Then MaxLen = 25
            If I = 6 Then MaxLen = 3
            If I = 7 Or I = 8 Or I = 9 Or I = 12 Then MaxLen = 7
            If I = 10 Then MaxLen = 8
            If I = 11 Or I = 13 Or I = 19 Then MaxLen = 1
            If I = 16 Or I = 17 Or I = 18 Then MaxLen = 60

            Me.Controls.Item("Text3" & I).Visible = True
            ' Even rows get a banded background. Row 20 is even but is left out of the list, so it
            ' keeps its default color.
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then Me.Controls.Item("Text3" & I).BackColor = Color.LightYellow
            ' Rows are 285 apart and start 50 below the header. With LblExp0 at top 0 and height
            ' 400, row 3 sits at (400 + 855 + 50) * ScrRate = 1305 * ScrRate. Boxes are 300 high,
            ' so each row overlaps the next by 15.
            Me.Controls.Item("Text3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            Me.Controls.Item("Text3" & I).Left = 0
            Me.Controls.Item("Text3" & I).Height = ScrRate * 300
            Me.Controls.Item("Text3" & I).Width = ScrRate2 * 120 * MaxLen

            ' Only the designer's placeholder text is cleared, so values already in a box survive
            ' when the screen is shown again.
            If Me.Controls.Item("Text3" & I).Text = "TextBox1" Then Me.Controls.Item("Text3" & I).Text = ""
            Me.Controls.Item("Label3" & I).Visible = True
            If I = 0 Or I = 2 Or I = 4 Or I = 6 Or I = 8 Or I = 10 Or I = 12 Or I = 14 Or I = 16 Or I = 18 Then Me.Controls.Item("Label3" & I).BackColor = Color.White
            Me.Controls.Item("Label3" & I).Top = LblExp0.Top + LblExp0.Height + ScrRate * I * 285 + ScrRate * 50
            ' The label starts 100 right of its box and is 9600 minus the box width wide, so every
            ' row ends at 9700 * ScrRate2.
            Me.Controls.Item("Label3" & I).Left = Me.Controls.Item("Text3" & I).Left + Me.Controls.Item("Text3" & I).Width + ScrRate2 * 100
            Me.Controls.Item("Label3" & I).Height = ScrRate * 300
            Me.Controls.Item("Label3" & I).Width = ScrRate2 * 9600 - Me.Controls.Item("Text3" & I).Width
        Next I

        ' The last row's label is narrowed to a 4000 span to leave room for Label331 and Text331
        ' on the same line.
        Label320.Width() = ScrRate2 * 4000 - Text320.Width()

        Label331.Visible = True
        Label331.Top = Label320.Top
        Label331.Left = Me.Left + ScrRate2 * 4800
        Label331.Height = ScrRate * 300
        Label331.Width = Me.Left + ScrRate2 * 6800

        ' A one-character box holds the sample or dummy marker that Label331 asks for.
        Text331.Visible = True
        Text331.Top = Label331.Top
        Text331.Left = Me.Left + ScrRate2 * 7400
        Text331.Height = ScrRate * 300
        Text331.Width = ScrRate2 * 200
        Text331.MaxLength = 1
        Text331.Text = ""

        ' These are the required fields (rows 0, 1, 2, 6, 7, 8), shown in red to match the legend
        ' in LblExp1.
        Label30.ForeColor = Color.Red
        Label31.ForeColor = Color.Red
        Label32.ForeColor = Color.Red
        Label36.ForeColor = Color.Red
        Label37.ForeColor = Color.Red
        Label38.ForeColor = Color.Red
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
        ' A CN Version states freight per cubic meter, and any other Version per cubic foot. This
        ' matches the Text319 default set below, "2" for CN and "1" otherwise.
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
        If Para = "ODAD" Then Label331.Text = "如是樣品單請輸入[S}, 假官票輸[X] "
        If Para = "QTAD" Then Label331.Text = "如是樣品單請輸入[S}, 假報價輸[X] "
        ' Defaults fill only boxes that are blank after trimming, so entries the user already made
        ' are kept. A Version other than TW, CN or EN leaves the currency blank.
        If Trim(Text36.Text) = "" Then
            If Version = "TW" Then Text36.Text = "US$"
            If Version = "CN" Then Text36.Text = "US$"
            If Version = "EN" Then Text36.Text = "US$"
        End If
        If Trim(Text37.Text) = "" Then Text37.Text = 0
        If Trim(Text38.Text) = "" Then Text38.Text = 0
        If Trim(Text33.Text) = "" Then Text33.Text = Today()
        If Trim(Text39.Text) = "" Then Text39.Text = 0
        If Trim(Text310.Text) = "" Then Text310.Text = 0
        If Trim(Text311.Text) = "" Then Text311.Text = "2"
        If Trim(Text312.Text) = "" Then Text312.Text = 0
        ' CaseType RT or HKS starts with profit method 2, and any other case with method 4.
        If Trim(Text313.Text) = "" Then
            If CaseType = "RT" Or
                CaseType = "HKS" Then
                Text313.Text = "2"
            Else
                Text313.Text = "4"
            End If
        End If
        If Trim(Text319.Text) = "" Then
            If Version = "CN" Then
                Text319.Text = "2"
            Else
                Text319.Text = "1"
            End If
        End If
        CmdSave.Visible = True
        CmdSave.ForeColor = Color.Red
        ' The buttons go just below the last row. Text319 has the same 300 height as Text320.
        CmdSave.Top = Text320.Top + Text319.Height + ScrRate * 50
        CmdSave.Left = Text320.Left
        ' Save and end each take half of the 9600 column width and sit side by side.
        CmdSave.Width = ScrRate2 * 9600 / 2
        CmdSave.Height = ScrRate * 400
        CmdSave.Text = "輸入完成後可按 PageDown 或點此一下存檔"

        CmdEnd.Visible = True
        CmdEnd.Top = CmdSave.Top
        CmdEnd.Left = CmdSave.Left + CmdSave.Width
        CmdEnd.Width = ScrRate2 * 9600 / 2
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "不存檔點此按鈕返回主畫面"

        HelpCode = "PiQtRcinput"
        CmdHelp.Visible = True
        CmdHelp.Top = CmdEnd.Top + CmdEnd.Height + ScrRate * 10
        CmdHelp.Left = ScrRate2 * 50
        CmdHelp.Height = ScrRate * 400
        CmdHelp.Width = ScrRate2 * 9400
        CmdHelp.Text = "如果你還不清礎知道這些欄位的用途, 請點此按鈕看說明 !!!"

        ' Tutorial mode: the fields are filled automatically, and the user moves on with PageDown
        ' instead of saving.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            TuTorPiQtRcFields()
            CmdSave.Enabled = False

            LblExp1.Visible = False

            LblExp0.Text = "教學模式下系統會自動填入必要的資料, 建議您不要更改 !! 看好後請您按 PageDown 鍵 !!"

            LblExp20.Visible = True
            LblExp20.BackColor = Color.White
            LblExp20.ForeColor = Color.Red
            LblExp20.BorderStyle() = System.Windows.Forms.BorderStyle.FixedSingle
            LblExp20.Top = Label36.Top + ScrRate * 50
            LblExp20.Left = Label39.Left + ScrRate2 * 100
            LblExp20.Height = ScrRate * 1000
            LblExp20.Width = ScrRate2 * 3000

            Dim I2 As Integer
            ' Resets every label, from index 0 to 32, to the default text color, undoing the red
            ' set for required fields.
            For I2 = 0 To 32
                Me.Controls.Item("Label3" & I2).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            Next I2

            ' These labels would lie under the explanation panel, which is placed from Label36's
            ' top and Label39's left.
            Label36.Visible = False
            Label37.Visible = False
            Label38.Visible = False
            Label39.Visible = False

            ' Rows 1, 2, 4, 5, 9 and 16 to 19 are drawn in red. For PI, the panel text calls these
            ' the fields taken from the customer directory.
            For I2 = 1 To 2
                Me.Controls.Item("Text3" & I2).BackColor = Color.White
                Me.Controls.Item("Text3" & I2).ForeColor = Color.Red
            Next I2

            For I2 = 4 To 5
                Me.Controls.Item("Text3" & I2).BackColor = Color.White
                Me.Controls.Item("Text3" & I2).ForeColor = Color.Red
            Next I2

            Text39.BackColor = Color.White
            Text39.ForeColor = Color.Red

            For I2 = 16 To 19
                Me.Controls.Item("Text3" & I2).BackColor = Color.White
                Me.Controls.Item("Text3" & I2).ForeColor = Color.Red
            Next I2
            ' PI shows the next-step button and sets STEPPAGE to "MOVETONEXTSTEP". QT instead
            ' hides that button, shows the next-page button and sets "MOVETONEXTPAGE". Each branch
            ' also sets its own FlashObj key.
            If ExpTableStru.PIQT = "PI" Then
                LblExp20.Text = "1. 左邊這些 [紅色字] 的欄位就是從 [客戶名錄檔] 調出來的基本資料 !! 所以在你輸入 P/I 以前," & vbCrLf &
                    "   最好先將客戶的基本資料輸入到客戶名錄中. 請注意: 客戶電腦名[客戶檔] 與 [客戶名錄檔]是不" & vbCrLf &
                    "   同的檔案. 客戶名錄存的是客戶的姓名,地址.. 而客戶檔存的是客戶的詢價, 成交的產品資料. "

                CmdNextStep.Visible = True
                CmdNextStep.Top = LblExp20.Top - ScrRate * 300
                ' The panel and the button are both 3000 * ScrRate2 wide, so this Left equals
                ' LblExp20.Left. The button sits 300 above the panel with the same left edge.
                CmdNextStep.Left() = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                CmdNextStep.Height() = ScrRate * 300
                CmdNextStep.Width() = ScrRate2 * 3000
                STEPPAGE = "MOVETONEXTSTEP"
                MouseMoveProcedure()
                FlashObj = "PiQtRcinput"
            End If

            If ExpTableStru.PIQT = "QT" Then
                LblExp20.Text = vbCrLf & "        報價單的作業方式跟官式發票 [P/I] 是一樣的 ! " & vbCrLf & "    "
                CmdNextStep.Visible = False

                CmdNextPage.Visible = True
                CmdNextPage.Top = LblExp20.Top - ScrRate * 300
                CmdNextPage.Left() = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                CmdNextPage.Height() = ScrRate * 300
                CmdNextPage.Width() = ScrRate2 * 3000
                STEPPAGE = "MOVETONEXTPAGE"
                MouseMoveProcedure()
                FlashObj = "PiQtRcinput2"
            End If
        Else
            ' Outside tutorial mode, the cursor starts in the first field.
            Text30.Focus() '表示輸入
        End If

    End Sub
End Class
