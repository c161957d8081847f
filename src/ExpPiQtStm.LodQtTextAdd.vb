' LodQtTextAdd lays out and captions the entry screen for adding or editing one quotation or P/I
' line item. It positions about forty label and text box pairs in two columns, placing each one
' from the form-level scale factors ScrRate and ScrRate2. It then fills in captions, input limits
' and hint texts according to shared state such as CaseType, Para, Para2, MAUT, CSDO and the
' current Rs1 record. ControlHide runs first, each control used here is then explicitly made
' visible, and focus is set last.
Imports ADODB
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Public Sub LodQtTextAdd()
        ' ControlHide runs before any layout, so only controls this method sets Visible = True
        ' afterwards end up shown.
        ControlHide()
        '記錄未定位前之資料
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ' Only in tutor modes Y and X, this runs before any field is moved or recaptioned.
            TutorPiQtItemValue()
        End If
        ' j is a Double but is joined into control names, so 0 and 1 become "LblExp0" and
        ' "LblExp1".
        Dim j As Double
        For j = 0 To 1
            Me.Controls("LblExp" & j).Visible = True
            ' Each explanation label is 250 units high, so LblExp0 sits at 0 and LblExp1 at
            ' ScrRate * 250, stacked with no gap.
            Me.Controls("LblExp" & j).Top = ScrRate * 0 + ScrRate * j * 250 '第一個 LABLE
            Me.Controls("LblExp" & j).Left = ScrRate2 * 0
            Me.Controls("LblExp" & j).Height = ScrRate * 250
            Me.Controls("LblExp" & j).Width = ScrRate2 * 8000
        Next j
        ' Only an existing record opened with Para2 = "AM" shows the record number. Both other
        ' paths show the same save hint.
        If Rs1.RecordCount > 0 Then '非查詢才加限制念頭
            If Para2 = "AM" Then
                LblExp0.Text = "第 " & NowPiRec & " 筆資料如下, 資料改好後請按 PAGEDOWN 鍵存檔 ! 只看不改者請按 ESC 返回 !"
                LblExp1.Text = ""
            Else
                LblExp0.Text = "資料已經調出, 輸好後請按 PAGEDOWN 鍵存檔. 如果是輸錯產品編號, 請將 [原廠編號] 變成空白 ! 就不會添加 !" ' "QUERY"
                LblExp1.Text = ""
            End If
        Else
            LblExp0.Text = "資料已經調出, 輸好後請按 PAGEDOWN 鍵存檔. 如果是輸錯產品編號, 請將 [原廠編號] 變成空白 ! 就不會添加 !" ' "QUERY"
            LblExp1.Text = "" ' 2023/06/27
        End If
        Cmd120.Visible = True
        Cmd120.Top = 0
        ' Cmd120 sits just right of the 8000-wide explanation labels, giving the mouse an
        ' alternative to the PAGEDOWN key.
        Cmd120.Left = ScrRate2 * 8000
        Cmd120.Height = ScrRate * 400
        Cmd120.Width = ScrRate2 * 1500
        Cmd120.ForeColor = Color.Red
        Cmd120.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Cmd120.Text = "或點此存檔"
        Label10.Text = "原廠編號"
        Label11.Text = "公司編號"
        Label12.Text = "客戶編號"
        Label13.Text = "工廠編號"
        Label14.Text = "廠    牌"
        Label15.Text = "文字型式"
        Label16.Text = "數字型式"
        Label17.Text = "年    份"
        Label19.Text = "產品單位"
        Label18.Text = "訂購數量"
        Label110.Text = "利潤% 比"
        Label111.Text = "直接報價"
        Label112.ForeColor = Color.Red
        Label112.Text = "工廠代碼"
        Label113.Text = "報價成本"
        Label114.Text = "採購成本"
        Label115.Text = "單位材積"
        Label116.Text = "一箱/PCS"
        ' PiQtMFaMea "2" selects CBM and anything else selects CFT, the same rule Text187 uses
        ' further down.
        If PiQtMFaMea = "2" Then Label117.Text = "一箱/CBM" Else Label117.Text = "一箱/CFT"
        Label118.Text = "一箱/NW "
        Label119.Text = "一箱/GW "
        Label120.Text = "下訂單用"
        ' Labels 121 to 123 spell one caption across three rows: the description takes 10 lines of
        ' 300 characters, matching the ten 30-character boxes Text120 to Text129.
        Label121.Text = "品名: 共"
        Label122.Text = "10行 300"
        Label123.Text = "個位元. "
        ' CSDO is checked before ALLDO, so when both are "Y" the caption shows the customer file
        ' as the source.
        If CSDO = "Y" Then
            Label124.ForeColor = Color.Red
            Label124.Text = "由客戶檔"
            Label125.Text = "調出"
        Else
            If ALLDO = "Y" Then
                Label124.ForeColor = Color.Blue
                Label124.Text = "由總檔"
                Label125.Text = "調出"
            Else
                Label124.Text = ""
                Label125.Text = ""
            End If
        End If
        Label126.Text = "        "
        Label127.Text = "        "
        Label128.Text = "        "
        Label129.Text = "        "
        If Para = "ODAD" Or Para = "ODAM" Then
            Label130.Text = "P/I 用品"
        Else
            Label130.Text = "報價單品"
        End If
        ' Labels 130 to 133 caption Text130 to Text139 in the same way as the left block, 10 rows
        ' of 30 characters each.
        Label131.Text = "名: 共10"
        Label132.Text = "行 300個"
        Label133.Text = "位元.   "
        If CSDO = "Y" Then
            Label134.Text = "由客戶檔"
            Label135.Text = "調出"
        Else
            Label134.Text = "        "
            Label135.Text = "        "
        End If
        Label136.Text = "        "
        Label137.Text = "        "
        Label138.Text = "        "
        Label139.Text = "        "
        ' These limits must stay in step with the MaxLen table in the loop below, which derives
        ' each box's width from the same character counts.
        Text10.MaxLength = 22 '"CPN"
        Text11.MaxLength = 22 '"SEQ"
        Text12.MaxLength = 22 '"CUSTNO"
        Text13.MaxLength = 22 '"TPN"
        Text14.MaxLength = 15 '"TRD"
        Text15.MaxLength = 15 '"TTY4"
        Text16.MaxLength = 15 '"TNO4"
        Text17.MaxLength = 15 '"YER" 
        Text19.MaxLength = 5 '"UT"
        Text18.MaxLength = 7 '"QT"
        Text110.MaxLength = 5 'BFT%
        Text111.MaxLength = 10 '"PSL"
        Text112.MaxLength = 8 '工廠編號
        Text113.MaxLength = 10 '報價成本
        Text114.MaxLength = 10 '採購成本
        Text115.MaxLength = 8 '材積數
        Text116.MaxLength = 6 '一箱幾PCS ' 2023/06/03
        Text117.MaxLength = 6 '一箱幾CBM
        Text118.MaxLength = 6 '一箱淨重
        Text119.MaxLength = 6 '一箱毛重
        Text120.MaxLength = 30
        Text121.MaxLength = 30
        Text122.MaxLength = 30
        Text123.MaxLength = 30
        Text124.MaxLength = 30
        Text125.MaxLength = 30
        Text126.MaxLength = 30
        Text127.MaxLength = 30
        Text128.MaxLength = 30
        Text129.MaxLength = 30
        Text130.MaxLength = 30
        Text131.MaxLength = 30
        Text132.MaxLength = 30
        Text133.MaxLength = 30
        Text134.MaxLength = 30
        Text135.MaxLength = 30
        Text136.MaxLength = 30
        Text137.MaxLength = 30
        Text138.MaxLength = 30
        Text139.MaxLength = 30
        ' Rows 0 to 19 go in the left column and rows 20 to 39 in the right. The width is ScrRate2
        ' * MaxLen * 120, so a 22-character box is ScrRate2 * 2640 wide. When j = 12, no case
        ' matches, so MaxLen keeps the 10 set for j = 11.
        For j = 0 To 39
            If j = 0 Or j = 1 Or j = 2 Or j = 3 Then MaxLen = 22
            If j = 4 Or j = 5 Or j = 6 Or j = 7 Then MaxLen = 15
            If j = 8 Then MaxLen = 7
            If j = 9 Or j = 10 Then MaxLen = 5
            If j = 11 Or j = 13 Or j = 14 Then MaxLen = 10
            If j = 15 Then MaxLen = 8
            If j = 16 Or j = 17 Or j = 18 Or j = 19 Then MaxLen = 6
            If j >= 20 Then MaxLen = 30
            If j < 20 Then
                Me.Controls("Label1" & j).Visible = True
                Me.Controls("Label1" & j).Height = ScrRate * 277
                Me.Controls("Label1" & j).Left = ScrRate2 * 50
                ' Rows step by 277. Row 0 starts at LblExp1.Top + ScrRate * 100 and row 19 at
                ' LblExp1.Top + ScrRate * 5363.
                Me.Controls("Label1" & j).Top = LblExp1.Top + ScrRate * (100 + j * 277) '8
                Me.Controls("Label1" & j).Width = ScrRate2 * 850
                Me.Controls("Text1" & j).Visible = True
                Me.Controls("Text1" & j).Height = ScrRate * 277
                Me.Controls("Text1" & j).Left = ScrRate2 * 910
                Me.Controls("Text1" & j).Top = LblExp1.Top + ScrRate * (100 + j * 277)
                Me.Controls("Text1" & j).Width = ScrRate2 * MaxLen * 120
                ' Because + binds tighter than &, "Text1" & j + 70 names Text170 to Text189. These
                ' are the read-only hint boxes beside each left-column field, and they are kept
                ' out of the tab order.
                Me.Controls("Text1" & j + 70).Enabled = False '(70,900)
                Me.Controls("Text1" & j + 70).Visible = True
                Me.Controls("Text1" & j + 70).TabStop = False
                Me.Controls("Text1" & j + 70).Height = ScrRate * 277
                Me.Controls("Text1" & j + 70).Top = LblExp1.Top + ScrRate * (100 + j * 277)
                Me.Controls("Text1" & j + 70).Left = Me.Controls("Text1" & j).Left + Me.Controls("Text1" & j).Width
                ' The width is measured back from ScrRate2 * 4800, so every hint box ends on the
                ' same right edge however wide its field is.
                Me.Controls("Text1" & j + 70).Width = ScrRate2 * 4800 - Me.Controls("Text1" & j + 70).Left
                Me.Controls("Text1" & j + 70).Text = ""
            Else
                Me.Controls("Label1" & j).Visible = True
                Me.Controls("Label1" & j).Height = ScrRate * 277
                ' Subtracting 5540, which is 20 * 277, lifts row 20 to the height of row 0, so the
                ' right column starts level with the left.
                Me.Controls("Label1" & j).Left = Me.Width / 2 + ScrRate2 * 50 '8
                Me.Controls("Label1" & j).Top = LblExp1.Top + ScrRate * ((100 + j * 277) - 5540) '8
                Me.Controls("Label1" & j).Width = ScrRate2 * 850
                Me.Controls("Text1" & j).Visible = True
                Me.Controls("Text1" & j).Height = ScrRate * 277
                Me.Controls("Text1" & j).Left = Me.Width / 2 + ScrRate2 * 50 + ScrRate2 * 850
                Me.Controls("Text1" & j).Top = LblExp1.Top + ScrRate * ((100 + j * 277) - 5540) '3+178
                Me.Controls("Text1" & j).Width = ScrRate2 * MaxLen * 120
            End If
        Next j
        ' Text170 is re-enabled after the loop disabled it, so the highlighted instruction text
        ' stands out from the other hints.
        Text170.Enabled = True
        Text170.BackColor = Color.Yellow
        Text170.ForeColor = Color.Red
        Text170.Text = "將游標移至各欄位"
        Text171.BackColor = Color.Yellow
        Text171.ForeColor = Color.Red
        Text171.Text = "按 F1 就可看說明"
        ' These three boxes are narrowed first, because Cmd20, Cmd21 and Cmd119 take their left
        ' edge from each box's Left plus Width.
        Text183.Width = ScrRate2 * 800
        Text186.Width = ScrRate2 * 800
        Text187.Width = ScrRate2 * 800
        Cmd20.Visible = True
        Cmd20.Top = Text183.Top
        Cmd20.Left = Text183.Left + Text183.Width
        Cmd20.Height = Text183.Height
        Cmd20.Width = ScrRate2 * 2000
        Cmd20.ForeColor = Color.Blue
        Cmd20.Text = "要修改幣別請點此按鈕"
        Cmd21.Visible = True
        Cmd21.Top = Text187.Top
        Cmd21.Left = Text187.Left + Text187.Width
        Cmd21.Height = Text187.Height
        Cmd21.Width = ScrRate2 * 2000
        Cmd21.ForeColor = Color.Blue
        Cmd21.Text = "要修改材積請點此按鈕"
        Cmd119.Visible = True
        Cmd119.Top = Text186.Top
        Cmd119.Left = Text186.Left + Text186.Width
        Cmd119.Height = Text186.Height
        Cmd119.Width = ScrRate2 * 2000
        Cmd119.ForeColor = Color.Blue
        Cmd119.Text = "以長寬高算材積請點此按鈕"
        Text178.Text = "此欄位請輸數字"
        ' RT shows the fixed profit FPFT, and other case types show the current profit OPFT. The
        ' ST, STA, STB and STM types also disable the box and turn it red.
        If CaseType = "RT" Then
            Text180.Text = "記錄固定利潤 " & Format(FPFT, "##0.00") & " %[公式 " & MCAC & "]"
        Else
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                Text180.Enabled = False
                Text180.BackColor = Color.Red
            End If
            Text180.Text = "此筆目前利潤 " & Format(OPFT, "##0.00") & " %[公式 " & MCAC & "]"
        End If
        ' For RT with a last price above 0, BOF or EOF is tested before Rs1.Fields is read, so
        ' there must be a current record before USD is checked for the "*" lock mark. For other
        ' case types the first text is replaced at once by the last price.
        If CaseType = "RT" Then
            If MMOUP > 0 Then
                If Rs1.BOF Or Rs1.EOF Then
                    Text181.Text = "最近成交: " & MMOUP
                Else
                    If Trim(Rs1.Fields("USD").Value) = "*" Then
                        Text181.Text = "價錢已鎖定*"
                    Else
                        Text181.Text = "最近成交: " & MMOUP
                    End If
                End If
            Else
                Text181.Text = "此欄位請輸數字"
            End If
        Else
            Text181.Text = "此欄位請輸數字"
            Text181.Enabled = True
            Text181.Text = "最近成交: " & MMOUP
        End If
        Text182.Text = "訂單號碼: " & LastOdrNo
        ' A blank PiQtMfaDlr is shown as "no currency set" rather than as an empty currency code.
        If Trim(PiQtMfaDlr) = "" Then
            Text183.Text = "未設幣別"
        Else
            Text183.Text = "幣別" & PiQtMfaDlr
        End If
        Text184.Text = "此欄位請輸數字"
        Text185.Text = "輸數字,如要系統算, 輸 0"
        Text186.Text = "數字欄位"
        ' A blank measure shows "not set". Otherwise "2" is labelled CBM and any other value CFT,
        ' so "1" gives "材積1.CFT".
        If Trim(PiQtMFaMea) = "" Then ' IF ProSinMdl01.Qt 沒有, 再較 ProSinMdl01.Ft(種類檔) 有設的值
            Text187.Text = "未設材積, "
        Else
            If Trim(PiQtMFaMea) = "2" Then
                Text187.Text = "材積" & PiQtMFaMea & ".CBM"
            Else
                Text187.Text = "材積" & PiQtMFaMea & ".CFT"
            End If
        End If
        Text188.Text = "此欄位請輸數字"
        Text189.Text = "此欄位請輸數字"
        Label140.Visible = True
        Label140.Height = ScrRate * 277
        Label140.Left = ScrRate2 * 4850
        ' Label140 takes the row just below Label139, the last row of the right column.
        Label140.Top = Label139.Top + ScrRate * 277
        ' ELLEVAN needs a wider caption and a longer customer sequence number of 15 characters,
        ' against 8 for the others.
        If CaseType = "ELLEVAN" Then Label140.Width = ScrRate2 * 1500 Else Label140.Width = ScrRate2 * 850
        Label140.Text = "客單序號"
        Text140.Visible = True
        If CaseType = "ELLEVAN" Then Text140.MaxLength = 15 Else Text140.MaxLength = 8
        Text140.Height = ScrRate * 277
        Text140.Left = ScrRate2 * 5710
        Text140.Top = Label140.Top
        ' The width follows the MaxLength just chosen: 8 characters gives ScrRate2 * 960 + 30, and
        ' 15 gives ScrRate2 * 1800 + 30. CmdJalrinex is placed after Text140, so Text140 must be sized
        ' before it.
        Text140.Width = ScrRate2 * Text140.MaxLength * 120 + 30
        ' MCSTM is trimmed and uppercased, so " r001" also matches. An empty Text140 is prefilled
        ' with the last three characters of PINO and a dash, for example PINO "AB12345" gives
        ' "345-". PINO needs at least three characters for the start position of Mid to be 1 or
        ' more.
        If CaseType = "ELLEVAN" And Trim(UCase(MCSTM)) = "R001" Then
            If Trim(Text140.Text) = "" Then
                Text140.Text = Mid(PINO, Len(PINO) - 2, 3) & "-"
            End If
        End If
        Label141.Visible = True
        Label141.Height = ScrRate * 277
        Label141.Left = ScrRate2 * 50
        ' Label141 and Text141 open the row after row 19 in the left column, just under Label119
        ' and Text119.
        Label141.Top = Label119.Top + ScrRate * 277
        Label141.Width = ScrRate2 * 850
        ' The same row serves a different field depending on the case type: SASO number for HKS,
        ' tax number for RT, tariff code for ELLEVAN, and factory brand otherwise.
        If CaseType = "HKS" Then
            Label141.Text = "SASO編號"
        Else
            If CaseType = "RT" Then
                Label141.Text = "TAX NO."
            Else
                If CaseType = "ELLEVAN" Then
                    Label141.Text = "稅則編號"
                Else
                    Label141.Text = "工廠廠牌"
                End If
            End If
        End If
        Text141.Visible = True
        Text141.Height = ScrRate * 277
        Text141.Left = ScrRate2 * 910
        Text141.Top = Text119.Top + ScrRate * 277
        Text141.Width = ScrRate2 * 3890
        ' Only the leftover default text "TextBox1" is cleared, and any value already loaded is
        ' kept.
        If Trim(Text141.Text) = "TextBox1" Then Text141.Text = ""
        ' HKS, RT and ELLEVAN allow 22 characters here, and all other case types allow 10.
        If CaseType = "HKS" Then
            Text141.MaxLength = 22
        Else
            If CaseType = "RT" Or CaseType = "ELLEVAN" Then ' 2021/08/16
                Text141.MaxLength = 22
            Else
                Text141.MaxLength = 10
            End If
        End If
        ' Label142 continues the left column one row below Label141.
        Label142.Visible = True
        Label142.Height = ScrRate * 277
        Label142.Left = ScrRate2 * 50
        Label142.Top = Label141.Top + ScrRate * 277
        Label142.Width = ScrRate2 * 850
        ' RT and VELNETRO use this row for a 22-character barcode. Other case types use it for a
        ' 30-character general note.
        If CaseType = "RT" Or CaseType = "VELNETRO" Then
            Label142.Text = "條碼 No."
            Text142.MaxLength = 22 ' "ID"
        Else
            Label142.Text = "一般特註"
            Text142.MaxLength = 30 ' "ID"
        End If
        Text142.Visible = True
        Text142.Height = ScrRate * 277
        Text142.Left = ScrRate2 * 910
        Text142.Top = Text141.Top + ScrRate * 277
        Text142.Width = ScrRate2 * 3890
        ' As with Text141, only the default "TextBox1" text is removed.
        If Trim(Text142.Text) = "TextBox1" Then
            Text142.Text = ""
        End If
        ' Label143 continues the right column one row below Label140.
        Label143.Visible = True
        Label143.Height = ScrRate * 277
        Label143.Left = ScrRate2 * 4850
        Label143.Top = Label140.Top + ScrRate * 277
        Label143.Width = ScrRate2 * 850
        Label143.Text = "客戶特註"
        Text143.Visible = True
        Text143.Height = ScrRate * 277
        Text143.Left = ScrRate2 * 5710
        Text143.Top = Label143.Top
        Text143.Width = ScrRate2 * 3890
        If Trim(Text143.Text) = "TextBox1" Then Text143.Text = ""
        Text143.MaxLength = 30
        ' CmdJalrinex is shown in both branches and placed on the same row as Text140, filling to
        ' ScrRate2 * 9600. It can only be clicked when Para is "ODAM" and Para2 is "AM".
        If Para = "ODAM" Then ' 押匯報關
            CmdJalrinex.Visible = True ' PINO 伴隨變成一個英數字且檢查不得與舊有的PI NO 重複.
            CmdJalrinex.Enabled = True
            CmdJalrinex.Height = ScrRate * 277
            CmdJalrinex.Top = Text139.Top + ScrRate * 277
            CmdJalrinex.Left = Text140.Left + Text140.Width
            CmdJalrinex.Width = ScrRate2 * 9600 - CmdJalrinex.Left
            CmdJalrinex.ForeColor = Color.Blue
            If Para2 = "AM" Then
                CmdJalrinex.Text = "要修改押匯報關資料者請點此處 !"
            Else
                CmdJalrinex.Enabled = False
                CmdJalrinex.Text = "修改時才能使用"
            End If
        Else
            CmdJalrinex.Visible = True ' PINO 伴隨變成一個英數字且檢查不得與舊有的PI NO 重複.
            CmdJalrinex.Enabled = False
            CmdJalrinex.Height = ScrRate * 277
            CmdJalrinex.Top = Text139.Top + ScrRate * 277
            CmdJalrinex.Left = Text140.Left + Text140.Width
            CmdJalrinex.Width = ScrRate2 * 9600 - CmdJalrinex.Left
            CmdJalrinex.Text = " "
        End If
        ' For HKS, the default depends on OperMode being AD or IN. Other case types default to
        ' checked.
        ChkToDbs.Visible = True
        ChkToDbs.Left = ScrRate2 * 3600
        ChkToDbs.Top = Text142.Top + ScrRate * 300
        ChkToDbs.Width = ScrRate2 * 1800
        ChkToDbs.Height = ScrRate * 400
        If CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "IN" Then
                ChkToDbs.Text = "資訊 整合到各資料表"
                ChkToDbs.Checked = True
            Else
                ChkToDbs.Text = "資訊不整合到各資料表"
                ChkToDbs.Checked = False
            End If
        Else
            ChkToDbs.Text = "資訊 整合到各資料表"
            ChkToDbs.Checked = True
        End If
        ' A MAUT of "0" or "1" overrides the choice above, forcing the box checked and locked. It
        ' must run after the case-type block to take effect.
        If MAUT = "0" Or MAUT = "1" Then ' INI 有設或未設[ 由開發人員設定]
            ChkToDbs.Checked = True
            ChkToDbs.Enabled = False
        End If
        ChkToDes.Visible = True
        ChkToDes.Left = ScrRate2 * 5400
        ChkToDes.Top = Text142.Top + ScrRate * 300
        ChkToDes.Width = ScrRate2 * 1800
        ChkToDes.Height = ScrRate * 400
        If CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "IN" Then
                ChkToDes.Checked = True
                ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
            Else
                ChkToDes.Checked = False
                ChkToDes.Text = "廠牌品名不以此筆取代"
            End If
        Else
            ' Outside HKS, the current checked state is left untouched and only the caption is
            ' made to match it.
            If ChkToDes.Checked = False Then ' 2015/04/15
                ChkToDes.Text = "廠牌品名不以此筆取代"
            Else
                ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
            End If
        End If
        ' As with ChkToDbs, MAUT "0" or "1" forces this box checked and disabled after the
        ' case-type defaults.
        If MAUT = "0" Or MAUT = "1" Then ' INI 有設或未設[ 由開發人員設定]
            ChkToDes.Checked = True
            ChkToDes.Enabled = False
        End If
        CmdPict.Visible = True
        CmdPict.Left = ScrRate2 * 7200
        CmdPict.Top = Text142.Top + ScrRate * 300
        CmdPict.Width = ScrRate2 * 900
        CmdPict.Height = ScrRate * 400
        CmdPict.Text = "圖片"
        ' Cmd08 for HKS and CmdHelp for the other case types share the same slot at ScrRate2 *
        ' 8100.
        If CaseType = "HKS" Then
            Cmd08.Visible = True
            Cmd08.Left = ScrRate2 * 8100
            Cmd08.Top = Text142.Top + ScrRate * 300
            Cmd08.Width = ScrRate2 * 1500
            Cmd08.Height = ScrRate * 400
            Cmd08.Text = "查詢工作底稿"
        Else
            CmdHelp.Visible = True
            CmdHelp.Left = ScrRate2 * 8100
            CmdHelp.Top = Text142.Top + ScrRate * 300
            CmdHelp.Width = ScrRate2 * 1500
            CmdHelp.Height = ScrRate * 400
            CmdHelp.Text = "看影片#2[4分5秒處]"
        End If
        ' The two history buttons sit side by side at x = 0 and x = ScrRate2 * 1800, ending where
        ' ChkToDbs begins at 3600.
        For es As Integer = 0 To 1
            Me.Controls("CmdOdQtSt" & es).Visible = True
            Me.Controls("CmdOdQtSt" & es).Top = Text142.Top + ScrRate * 300
            Me.Controls("CmdOdQtSt" & es).Left = ScrRate2 * es * 1800
            Me.Controls("CmdOdQtSt" & es).Height = ScrRate * 400
            Me.Controls("CmdOdQtSt" & es).Width = ScrRate2 * 1800
        Next
        CmdOdQtSt0.Text = "報價歷史記錄"
        CmdOdQtSt1.Text = "成交歷史記錄"
        ' Under MAUT "0" or "1" both history buttons are shown but cannot be clicked.
        If MAUT = "1" Or MAUT = "0" Then
            CmdOdQtSt0.Enabled = False
            CmdOdQtSt1.Enabled = False
        End If
        ' In tutor mode CmdHelp is hidden, while FlashObj and HelpCode are set to this method's
        ' name for the help lookup.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            CmdHelp.Visible = False
            CmdHelp.Text = "請點此按鈕看說明 !!!"
            FlashObj = "LodQtTextAdd"
            HelpCode = "LodQtTextAdd"
        Else
            '報價頁面要點此,但欄位先顯出.
        End If
        ' For an item copied from an old entry, focus goes to the quantity box Text18 and T1 = 8.
        ' Otherwise it goes to Text10 and T1 = 0, so T1 always equals the row number of the
        ' focused box.
        If CHK = "OLDITEM" Then ' 由舊品項 [ 舊品項抄入 ] 帶入
            T1 = 8
            Text18.Focus()
        Else
            T1 = 0
            Text10.Focus()
        End If
    End Sub

End Class
