' Builds the product-line entry screen of the form: it hides controls, then captions, sizes and
' places an instruction banner, forty label/textbox pairs in two columns, a disabled hint box
' beside each left-column field, and a row of buttons and check boxes beneath. Every size is a
' base figure multiplied by ScrRate (vertical) or ScrRate2 (horizontal), with FontRate for the
' save button's font, so the layout scales with those shared values. Captions and enabled states
' are chosen from form-level flags such as Para, Para2, CaseType, CSDO, ALLDO, OperMode and MAUT,
' and from the current Rs1 record. Order matters: later positions read the Top, Left and Width
' already given to LblExp1, the rows and the narrowed Text183/186/187, and focus is set last.
Imports System.Drawing.Color
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Sub LodQtTextAdd()
        ' ControlHide runs before any layout; the controls laid out below are then made visible
        ' explicitly.
        ControlHide()

        ' In tutor mode ("Y" or "X") TutorPiQtItemValue runs before the screen is built; the help
        ' button is set up for the same condition near the end.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then TutorPiQtItemValue()

        Dim E As Double
        ' Two banner lines stacked 250 units apart: LblExp0 at the top, LblExp1 at ScrRate*250.
        ' Every row below takes its Top from LblExp1, so this loop has to run first. E is a
        ' Double, and concatenating it gives "0" and "1", so the names resolve to LblExp0 and
        ' LblExp1.
        For E = 0 To 1
            Controls("LblExp" & E).Visible = True
            Controls("LblExp" & E).Top = ScrRate * 0 + ScrRate * E * 250
            Controls("LblExp" & E).Left = ScrRate2 * 0
            Controls("LblExp" & E).Height = ScrRate * 250
            Controls("LblExp" & E).Width = ScrRate2 * 8000
        Next
        ' The record-number banner appears only when Rs1 has rows and Para2 is "AM"; an empty
        ' recordset or any other Para2 gets the same save-instruction text.
        If Rs1.RecordCount > 0 Then
            If Para2 = "AM" Then
                LblExp0.Text = "第 " & NowPiRec & " 筆資料如下, 資料改好後請按 PAGEDOWN 鍵存檔 ! 只看不改者請按 ESC 返回 !"
                LblExp1.Text = ""
            Else

                LblExp0.Text = "資料已經調出, 輸好後請按 PAGEDOWN 鍵存檔. 如果是輸錯產品編號, 請將 [原廠編號] 變成空白 ! 就不會添加 !"
                LblExp1.Text = ""
            End If
        Else
            LblExp0.Text = "資料已經調出, 輸好後請按 PAGEDOWN 鍵存檔. 如果是輸錯產品編號, 請將 [原廠編號] 變成空白 ! 就不會添加 !"
            LblExp1.Text = ""
        End If
        Cmd120.Visible = True
        Cmd120.Top = 0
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
        ' The volume caption is CBM when PiQtMFaMea is "2" and CFT for any other value, blank
        ' included.
        If PiQtMFaMea = "2" Then
            Label117.Text = "一箱/CBM"
        Else
            Label117.Text = "一箱/CFT"
        End If
        Label118.Text = "一箱/NW "
        Label119.Text = "一箱/GW "
        Label120.Text = "下訂單用"
        Label121.Text = "品名: 共"
        Label122.Text = "10行 300"
        Label123.Text = "個位元. "

        ' CSDO takes precedence over ALLDO; with neither set to "Y" the two captions are cleared.
        If CSDO = "Y" Then
            Label124.ForeColor = Color.Red
            Label124.Text = "由客戶檔"
            Label125.Text = "調出"
        ElseIf ALLDO = "Y" Then
            Label124.ForeColor = Color.Blue
            Label124.Text = "由總檔"
            Label125.Text = "調出"
        Else
            Label124.Text = ""
            Label125.Text = ""
        End If

        Label126.Text = "        "
        Label127.Text = "        "
        Label128.Text = "        "
        Label129.Text = "        "
        If Para = "ODAD" Or Para = "ODAM" Then Label130.Text = "P/I 用品" Else Label130.Text = "報價單品"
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

        ' These MaxLength values limit typing; the widths in the loop below come from a separate
        ' MaxLen table, so changing a limit here does not resize the box.
        Text10.MaxLength = 22
        Text11.MaxLength = 22
        Text12.MaxLength = 22
        Text13.MaxLength = 22
        Text14.MaxLength = 15
        Text15.MaxLength = 15
        Text16.MaxLength = 15
        Text17.MaxLength = 15
        Text19.MaxLength = 5
        Text18.MaxLength = 7
        Text110.MaxLength = 5
        Text111.MaxLength = 10
        Text112.MaxLength = 8
        Text113.MaxLength = 10
        Text114.MaxLength = 10
        Text115.MaxLength = 8
        Text116.MaxLength = 6
        Text117.MaxLength = 6
        Text118.MaxLength = 6
        Text119.MaxLength = 6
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

        ' Builds forty rows: indices 0–19 form the left column and 20–39 the right column. MaxLen
        ' only sets each box's width at 120 units per character; for E = 12 no branch matches, so
        ' it keeps 10 from E = 11.
        For E = 0 To 39
            If E = 0 Or E = 1 Or E = 2 Or E = 3 Then MaxLen = 22
            If E = 4 Or E = 5 Or E = 6 Or E = 7 Then MaxLen = 15
            If E = 8 Then MaxLen = 7
            If E = 9 Or E = 10 Then MaxLen = 5
            If E = 11 Or E = 13 Or E = 14 Then MaxLen = 10
            If E = 15 Then MaxLen = 8
            If E = 16 Or E = 17 Or E = 18 Or E = 19 Then MaxLen = 6
            If E >= 20 Then MaxLen = 30


            ' Left column: row E sits at LblExp1.Top + ScrRate*(100 + E*277), so row 0 is 100
            ' units under the banner and row 19 is a further 5263 units down.
            If E < 20 Then
                Controls("Label1" & E).Visible = True
                Controls("Label1" & E).Height = ScrRate * 277
                Controls("Label1" & E).Left = ScrRate2 * 50
                Controls("Label1" & E).Top = LblExp1.Top + ScrRate * (100 + E * 277)
                Controls("Label1" & E).Width = ScrRate2 * 850
                Controls("Text1" & E).Visible = True
                Controls("Text1" & E).Height = ScrRate * 277
                Controls("Text1" & E).Left = ScrRate2 * 910
                Controls("Text1" & E).Top = LblExp1.Top + ScrRate * (100 + E * 277)
                Controls("Text1" & E).Width = ScrRate2 * MaxLen * 120
                ' Because + binds tighter than &, this names "Text1" & (E + 70), so row 0 pairs
                ' with Text170 and row 19 with Text189. Each hint box is disabled, out of the tab
                ' order, starts at the right edge of its input and stretches to ScrRate2*4800, so
                ' a wider input leaves a narrower hint. Its text is cleared here and refilled
                ' after the loop.
                Controls("Text1" & E + 70).Enabled = False
                Controls("Text1" & E + 70).Visible = True
                Controls("Text1" & E + 70).TabStop = False
                Controls("Text1" & E + 70).Height = ScrRate * 277
                Controls("Text1" & E + 70).Top = LblExp1.Top + ScrRate * (100 + E * 277)
                Controls("Text1" & E + 70).Left = Controls("Text1" & E).Left + Controls("Text1" & E).Width
                Controls("Text1" & E + 70).Width = ScrRate2 * 4800 - Controls("Text1" & E + 70).Left
                Controls("Text1" & E + 70).Text = ""
            Else
                Controls("Label1" & E).Visible = True
                Controls("Label1" & E).Height = ScrRate * 277
                ' The right column starts at half the form width; subtracting 5540 (20 × 277) puts
                ' row 20 level with row 0 and row 39 level with row 19.
                Controls("Label1" & E).Left = Me.Width / 2 + ScrRate2 * 50
                Controls("Label1" & E).Top = LblExp1.Top + ScrRate * (100 + E * 277 - 5540)

                Controls("Label1" & E).Width = ScrRate2 * 850
                Controls("Text1" & E).Visible = True
                Controls("Text1" & E).Height = ScrRate * 277
                Controls("Text1" & E).Left = Me.Width / 2 + ScrRate2 * 50 + ScrRate2 * 850
                Controls("Text1" & E).Top = LblExp1.Top + ScrRate * (100 + E * 277 - 5540)
                Controls("Text1" & E).Width = ScrRate2 * MaxLen * 120
            End If
        Next
        ' Text170 was disabled in the loop; it is re-enabled here to show the F1-help prompt
        ' together with Text171.
        Text170.Enabled = True
        Text170.BackColor = Color.Yellow
        Text170.ForeColor = Color.Red
        Text170.Text = "將游標移至各欄位"
        Text171.BackColor = Color.Yellow
        Text171.ForeColor = Color.Red
        Text171.Text = "按 F1 就可看說明"

        ' The three hint boxes are narrowed first because the buttons below take their Left from
        ' the hint's Left plus this new Width; reversing the order would place the buttons over
        ' the old, wider boxes.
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
        ' For "RT" the profit line shows FPFT, otherwise OPFT, both formatted to two decimals and
        ' followed by MCAC. For "STA", "STB" and "STM" the box is also disabled and painted red.
        If CaseType = "RT" Then
            Text180.Text = "記錄固定利潤 " & Format(FPFT, "##0.00") & " %[公式 " & MCAC & "]"
        Else
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                Text180.Enabled = False
                Text180.BackColor = Color.Red
            End If
            Text180.Text = "此筆目前利潤 " & Format(OPFT, "##0.00") & " %[公式 " & MCAC & "]"
        End If
        ' Only "RT" varies this hint: with GG above zero it reports a locked price when Rs1's USD
        ' field trims to "*", otherwise the last deal price MMOUP. In the other branch the first
        ' assignment is overwritten, so MMOUP is what shows.
        If CaseType = "RT" Then
            If GG > 0 Then
                If Trim(Rs1.Fields("USD").Value) = "*" Then
                    Text181.Text = "價錢已鎖定*"
                Else
                    Text181.Text = "最近成交: " & MMOUP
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
        ' A blank or space-only PiQtMfaDlr shows the no-currency text; otherwise the currency code
        ' is appended.
        If Trim(PiQtMfaDlr) = "" Then
            Text183.Text = "未設幣別"
        Else
            Text183.Text = "幣別" & PiQtMfaDlr
        End If
        Text184.Text = "此欄位請輸數字"
        Text185.Text = "輸數字,如要系統算, 輸 0"
        Text186.Text = "數字欄位"
        If Trim(PiQtMFaMea) = "" Then
            Text187.Text = "未設材積, "
        Else
            If Trim(PiQtMFaMea) = "2" Then
                Text187.Text = "材積" & PiQtMFaMea & ". CBM"
            Else
                Text187.Text = "材積" & PiQtMFaMea & ".CFT"
            End If
        End If
        Text188.Text = "此欄位請輸數字"
        Text189.Text = "此欄位請輸數字"

        ' Extra fields beyond the forty rows: Label140/Text140 go one row below the right column's
        ' last row at a fixed left of 4850/5710; Label141–142 continue the left column under row
        ' 19, and Label143 sits under Label140.
        Label140.Visible = True
        Label140.Height = ScrRate * 277
        Label140.Left = ScrRate2 * 4850
        Label140.Top = Label139.Top + ScrRate * 277
        Label140.Width = ScrRate2 * 850
        Label140.Text = "客單序號"
        Text140.Visible = True
        Text140.MaxLength = 8
        Text140.Height = ScrRate * 277
        Text140.Left = ScrRate2 * 5710
        Text140.Top = Label140.Top
        ' The width uses the same 120 units per character as the rows, for MaxLength 8, plus 30
        ' units that are not scaled by ScrRate2.
        Text140.Width = ScrRate2 * Text140.MaxLength * 120 + 30
        Label141.Visible = True
        Label141.Height = ScrRate * 277
        Label141.Left = ScrRate2 * 50
        Label141.Top = Label119.Top + ScrRate * 277
        Label141.Width = ScrRate2 * 850
        If CaseType = "HKS" Then
            Label141.Text = "SASO編號"
        ElseIf CaseType = "RT" Then
            Label141.Text = "TAX NO."
        Else
            Label141.Text = "工廠廠牌"
        End If
        Text141.Visible = True
        Text141.Height = ScrRate * 277
        Text141.Left = ScrRate2 * 910
        Text141.Top = Text119.Top + ScrRate * 277
        Text141.Width = ScrRate2 * 3890
        ' Only a box still holding the default "TextBox1" caption is cleared; any other existing
        ' text is kept.
        If Trim(Text141.Text) = "TextBox1" Then Text141.Text = ""
        ' "HKS" and "RT" allow 22 characters in Text141; every other CaseType allows 10.
        If CaseType = "HKS" Then
            Text141.MaxLength = 22
        ElseIf CaseType = "RT" Then
            Text141.MaxLength = 22
        Else
            Text141.MaxLength = 10
        End If
        Label142.Visible = True
        Label142.Height = ScrRate * 277
        Label142.Left = ScrRate2 * 50
        Label142.Top = Label141.Top + ScrRate * 277
        Label142.Width = ScrRate2 * 850
        Label142.Text = "一般特註"
        Text142.Visible = True
        Text142.Height = ScrRate * 277
        Text142.Left = ScrRate2 * 910
        Text142.Top = Text141.Top + ScrRate * 277
        Text142.Width = ScrRate2 * 3890
        If Trim(Text142.Text) = "TextBox1" Then Text142.Text = ""
        Text142.MaxLength = 30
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
        ' Only "ODAM" gets a working CmdJalrinex button. For other values it stays visible but disabled
        ' and blank, so the layout keeps its place.
        If Para = "ODAM" Then
            CmdJalrinex.Visible = True
            CmdJalrinex.Height = ScrRate * 277
            CmdJalrinex.Top = Text139.Top + ScrRate * 277
            ' Spans from the right edge of Text140 to ScrRate2*9600.
            CmdJalrinex.Left = Text140.Left + Text140.Width
            CmdJalrinex.Width = ScrRate2 * 9600 - CmdJalrinex.Left
            CmdJalrinex.ForeColor = Color.Blue
            CmdJalrinex.Text = "要修改押匯報關資料者請點此處 !"
        Else
            CmdJalrinex.Visible = True
            CmdJalrinex.Enabled = False
            CmdJalrinex.Height = ScrRate * 277
            CmdJalrinex.Top = Text139.Top + ScrRate * 277
            CmdJalrinex.Left = Text140.Left + Text140.Width
            CmdJalrinex.Width = ScrRate2 * 9600 - CmdJalrinex.Left
            CmdJalrinex.Text = " "
        End If
        ChkToDbs.Visible = True
        ChkToDbs.Left = ScrRate2 * 3600
        ChkToDbs.Top = Text142.Top + ScrRate * 300
        ChkToDbs.Width = ScrRate2 * 1800
        ChkToDbs.Height = ScrRate * 400

        ' For "HKS" both check boxes follow OperMode: "AD" or "In" ticks them, any other mode
        ' unticks them. Every other case type ticks ChkToDbs.
        If CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "In" Then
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
        ChkToDes.Visible = True
        ChkToDes.Left = ScrRate2 * 5400
        ChkToDes.Top = Text142.Top + ScrRate * 300
        ChkToDes.Width = ScrRate2 * 1800
        ChkToDes.Height = ScrRate * 400
        If CaseType = "HKS" Then
            If OperMode = "AD" Or OperMode = "In" Then
                ChkToDes.Checked = True
                ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
            Else
                ChkToDes.Checked = False
                ChkToDes.Text = "廠牌品名不以此筆取代"
            End If
        Else
            ' Outside "HKS" the tick state of ChkToDes is kept as it was and only its caption is
            ' brought in line with it.
            If ChkToDes.Checked = False Then
                ChkToDes.Text = "廠牌品名不以此筆取代"
            Else
                ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
            End If
        End If
        CmdPict.Visible = True
        CmdPict.Left = ScrRate2 * 7200
        CmdPict.Top = Text142.Top + ScrRate * 300
        CmdPict.Width = ScrRate2 * 900
        CmdPict.Height = ScrRate * 400
        CmdPict.Text = "圖片"
        ' The worksheet query button is shown only for "HKS"; it shares the row below Text142 with
        ' the check boxes and picture button, at increasing Left values.
        If CaseType = "HKS" Then
            Cmd08.Visible = True
            Cmd08.Left = ScrRate2 * 8100
            Cmd08.Top = Text142.Top + ScrRate * 300
            Cmd08.Width = ScrRate2 * 1500
            Cmd08.Height = ScrRate * 400
            Cmd08.Text = "查詢工作底稿"
        End If
        ' The two history buttons sit side by side at Left 0 and 1800 on that same row.
        For ei = 0 To 1
            Controls("CmdOdQtSt" & ei).Visible = True
            Controls("CmdOdQtSt" & ei).Top = Text142.Top + ScrRate * 300
            Controls("CmdOdQtSt" & ei).Left = ScrRate2 * ei * 1800
            Controls("CmdOdQtSt" & ei).Height = ScrRate * 400
            Controls("CmdOdQtSt" & ei).Width = ScrRate2 * 1800
        Next
        CmdOdQtSt0.Text = "報價歷史記錄"
        CmdOdQtSt1.Text = "成交歷史記錄"
        ' MAUT equal to "1" disables both history buttons; other values leave their Enabled state
        ' unchanged.
        If MAUT = "1" Then
            CmdOdQtSt0.Enabled = False : CmdOdQtSt1.Enabled = False
        End If

        ' FlashObj and HelpCode both receive this method's name, and the help button is shown only
        ' in tutor mode.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            CmdHelp.Visible = True
            CmdHelp.Text = "請點此按鈕看說明 !!!"
            ExpBrarorexA.FlashObj = "LodQtTextAdd"
            ExpBrarorexA.HelpCode = "LodQtTextAdd"
        End If


        ' "OLDITEM" starts editing at the order-quantity box Text18; any other CHK value starts at
        ' Text10, the first row.
        If CHK = "OLDITEM" Then
            T1 = 8
            Text18.Focus()
        Else
            T1 = 0
            Text10.Focus()
        End If

    End Sub
End Class
