' Prepares the customer maintenance screen to add a new customer record or edit an existing one.
' The key is the code typed in TxtNbr0, or the fixed key "A000" for the report header record.
' CsListAdd seeks that key in the Rs1 recordset. On a miss it lays out and clears forty
' label/text-box pairs, fills default values and sets NewItem to "Y". On a hit it replaces null
' columns in the stored row, copies every column into the boxes and sets NewItem to "N".
' ScreenTurns then picks the final layout: "1" applies captions, length limits, widths and hint
' labels, and "2" passes control to OdrRmkAdd.
Partial Public Class ExpCsFaListNew
    Inherits Form

    ''' <summary>
    ''' Returns nothing; its result is the visible state of the form's controls plus the NewItem
    ''' flag, and it relies on Rs1 already being open with an index that Seek can use.
    ''' </summary>
    Sub CsListAdd()
        Call ControlHide()
        Call CloseAutoSize()
        ' Text10 is re-enabled on every call because the tutorial default branch below disables
        ' it; without this, an earlier tutorial run would leave the code box locked.
        Text10.Enabled = True
        ' The title check runs only when GoVer is neither "LOCAL" nor "AZURE" and TutorStatus is
        ' "Y" or "X".
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                Call ChKA000Title()
            End If
        End If
        ' In "CSA000ADD" mode the fixed A000 header record is opened whatever TxtNbr0 holds; every
        ' other mode seeks the typed code.
        If Para = "CSA000ADD" Then
            Rs1.Seek("A000")
        Else
            Rs1.Seek(TxtNbr0.Text)
        End If
        ' EOF after Seek means no row matched, so this branch builds an empty entry screen; for
        ' example, a code with no stored row gives NewItem "Y".
        If Rs1.EOF Then
            NewItem = "Y"
            '先將畫面清空
            LblExp0.Visible = True
            LblExp0.Top = 0
            ' Positions are base numbers scaled by ScrRate2 horizontally and ScrRate vertically;
            ' if ScrRate2 were 0.5, the 6800 width below would become 3400.
            LblExp0.Left = Me.Left + ScrRate2 * 0
            LblExp0.Width = ScrRate2 * 6800
            LblExp0.Height = ScrRate * 300
            If Para = "CSA000ADD" Then
                LblExp0.Text = "這是系統內定報價,P/I,INVOICE, PACKING 的的表頭資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            Else
                LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            End If
            '
            Cmd20.Visible = True
            ' Cmd20 shares the prompt's top edge and starts at 6800, where the 6800-wide prompt
            ' ends; at 600 it is twice the prompt's height.
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + ScrRate2 * 6800
            Cmd20.Height = ScrRate * 600
            Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' The caption follows the mode: the delete text when Para2 is "DL"; otherwise the
            ' remarks text for case types RT and SOIKON, and the save text for all others.
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                If CaseType = "RT" Or CaseType = "SOIKON" Then
                    Cmd20.Text = "或點此按鈕修改此客戶對工廠的附註條款"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
            End If
            ' Controls are found by name: "Label1" & i with i = 10 gives "Label110", not a second
            ' "Label11". Every such name must exist on the form, because the Controls string
            ' indexer returns Nothing for an unknown name and the property access then throws. Row
            ' i sits at 400 + 300*i, so row 0 is at 400 and row 19 at 6100. Text is cleared so
            ' values from the previously shown record do not carry over.
            For i As Integer = 0 To 19
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Top = ScrRate * 400 + ScrRate * 300 * i
                Me.Controls("Label1" & i).Left = Me.Left
                Me.Controls("Label1" & i).Width = ScrRate2 * 800
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Text1" & i).Visible = True
                Me.Controls("Text1" & i).Top = ScrRate * 400 + ScrRate * 300 * i
                Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text1" & i).Width = ScrRate2 * 3000
                Me.Controls("Text1" & i).Height = ScrRate * 300
                Me.Controls("Text1" & i).Text = ""
            Next i
            ' The right column reuses the same rows through i - 20 and shifts right by 4800; for
            ' example, i = 25 shares row 5 at top 400 + 1500 = 1900.
            For i As Integer = 20 To 39
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Top = ScrRate * 400 + ScrRate * 300 * (i - 20)
                Me.Controls("Label1" & i).Left = Me.Left + ScrRate2 * 4800
                Me.Controls("Label1" & i).Width = ScrRate2 * 800
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Text1" & i).Visible = True
                Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text1" & i).Width = ScrRate2 * 3000
                Me.Controls("Text1" & i).Height = ScrRate * 300
                Me.Controls("Text1" & i).Text = ""
            Next i
            '新的異動增加預設說明
            If Para = "CSLIST" Then
                HelpCode = "CSLISTADD"
            End If
            If Para = "CSLIST" And HelpCode = "CSLISTADD" Then
                CmdHelp.Visible = True
                ' The help button borrows Cmd120's Top, so Cmd120 must already be positioned when
                ' this runs.
                CmdHelp.Top = Cmd120.Top
                CmdHelp.Left = 0
                CmdHelp.Height = ScrRate * 400
                CmdHelp.Width = ScrRate2 * 3000
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If
            '新增內定值
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                If CsA000 = "N" And Para = "CSLIST" Then
                    Text10.Text = "A000" '代號
                    Text11.Text = "SAMPLE TRADING CO., LTD." '全名1行
                    Text12.Text = "" '全名2行
                    Text13.Text = "1st.,fl.,No. 1,Section1," '地址1行
                    Text14.Text = "Sample Road" '地止2行
                    Text15.Text = "Sample City, Country" '地止3行
                    Text16.Text = "" '地止4行
                    Text17.Text = "000-0-00000000" '電話1
                    Text18.Text = "" '電話2
                    Text19.Text = "000-0-00000001" '傳真1
                    Text110.Text = "" '傳真2
                    Text111.Text = "sales@company.example" 'EMAIL1
                    Text112.Text = "" 'EMAIL2
                    Text113.Text = "ROC" '所屬國家
                    Text114.Text = "" '交貨條件
                    Text116.Text = "1" '運費條件
                    Text118.Text = "US$" '慣用幣別
                    Text10.Enabled = False
                    LblcsA01.Visible = True
                    ' The hint is placed directly under Text119, the last row of the left column,
                    ' and aligned with its left edge.
                    LblcsA01.Top = Text119.Top + Text119.Height
                    LblcsA01.Left = Text119.Left
                    LblcsA01.Text = "↑操作提示：1.請依以上資料格式改為您的公司，以設定列印報表時的英文表頭。(代號為A000)" & vbCrLf & "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    ' Focus goes to the first name line because the code box has just been
                    ' disabled.
                    Text11.Focus()
                Else
                    Text10.Enabled = True
                    ' Trim strips surrounding spaces from the typed code, so " B123 " becomes
                    ' "B123".
                    Text10.Text = Trim(TxtNbr0.Text) '代號
                    Text116.Text = "1" '運費條件
                    Text118.Text = "US$" '慣用幣別
                End If
            Else
                Text10.Enabled = True
                Text10.Text = Trim(TxtNbr0.Text) '代號
                Text116.Text = "1" '運費條件
                Text118.Text = "US$" '慣用幣別
            End If
            '
        Else
            NewItem = "N"
            '這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!
            For i As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next i
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0 '分二列
            LblExp0.Width = ScrRate2 * 8000
            LblExp0.Height = ScrRate * 300
            ' Here the prompt is 8000 wide instead of 6800, while Cmd20 keeps the same position as
            ' in the new-record branch.
            LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + ScrRate2 * 6800
            Cmd20.Height = ScrRate * 600
            Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                ' In edit mode the non-delete caption is always the remarks text, whatever
                ' CaseType is.
                Cmd20.Text = "或點此按鈕修改此客戶對工廠的附註條款"
            End If
            '
            Text10.Text = Rs1.Fields("SNME").Value        '客戶簡名
            Text11.Text = Rs1.Fields("NAMEA").Value       '全名1行
            Text12.Text = Rs1.Fields("NAMEB").Value       '全名2行
            Text13.Text = Rs1.Fields("ADDA").Value        '地址1行
            Text14.Text = Rs1.Fields("ADDB").Value        '地址2行
            Text15.Text = Rs1.Fields("ADDC").Value        '地址3行
            Text16.Text = Rs1.Fields("ADDD").Value        '地址4行
            Text17.Text = Rs1.Fields("TEL1").Value        '電話1
            Text18.Text = Rs1.Fields("TEL2").Value        '電話2
            Text19.Text = Rs1.Fields("FAX1").Value        '傳真1
            Text110.Text = Rs1.Fields("FAX2").Value       '傳真2
            Text111.Text = Rs1.Fields("EMAIL1").Value     'EMAIL1
            Text112.Text = Rs1.Fields("EMAIL2").Value     'EMAIL2
            Text113.Text = Rs1.Fields("CNTY").Value       '所屬國家
            Text114.Text = Rs1.Fields("TERM").Value        '交貨條件
            ' A zero freight is shown as an empty box rather than "0": FRT 0 gives "", and FRT
            ' 12.5 gives "12.5".
            If Rs1.Fields("FRT").Value <> 0 Then
                Text115.Text = Rs1.Fields("FRT").Value    '海運費
            Else
                Text115.Text = ""    '海運費
            End If
            ' A blank CFTCBM falls back to "1", the same default that a new record gets.
            If Trim(Rs1.Fields("CFTCBM").Value) = "" Then
                Text116.Text = "1"   '運費條件
            Else
                Text116.Text = Rs1.Fields("CFTCBM").Value   '運費條件
            End If
            ' Fixed profit follows the same rule as freight: 0 is shown as blank.
            If Rs1.Fields("PRFT").Value <> 0 Then
                Text117.Text = Rs1.Fields("PRFT").Value   '固定利潤
            Else
                Text117.Text = "" '固定利潤
            End If
            ' A blank QDLR falls back to "US$", matching the new-record default.
            If Trim(Rs1.Fields("QDLR").Value) = "" Then
                Text118.Text = "US$" '慣用幣別
            Else
                Text118.Text = Rs1.Fields("QDLR").Value
            End If

            Text119.Text = Rs1.Fields("GRADE").Value    '客戶屬性
            Text120.Text = Rs1.Fields("SHMK1").Value    '嘜頭 1行
            Text121.Text = Rs1.Fields("SHMK2").Value    '嘜頭 2行
            Text122.Text = Rs1.Fields("SHMK3").Value    '嘜頭 3行
            Text123.Text = Rs1.Fields("SHMK4").Value    '嘜頭 4行
            Text124.Text = Rs1.Fields("SHMK5").Value    '嘜頭 5行
            Text125.Text = Rs1.Fields("SHMK6").Value    '嘜頭 6行
            Text126.Text = Rs1.Fields("SHMK7").Value    '嘜頭 7行
            Text127.Text = Rs1.Fields("SHMK8").Value    '嘜頭 8行
            Text128.Text = Rs1.Fields("SHMK9").Value    '嘜頭 9行
            Text129.Text = Rs1.Fields("SHMK10").Value   '嘜頭10行
            Text130.Text = Rs1.Fields("BOSS").Value     '老板姓名
            Text131.Text = Rs1.Fields("BOSSTEL").Value  '老板電話
            Text132.Text = Rs1.Fields("BOSSCEL").Value  '老板手機
            Text133.Text = Rs1.Fields("OPERA").Value    '業務1姓名
            Text134.Text = Rs1.Fields("OPERATEL").Value '業務1電話
            Text135.Text = Rs1.Fields("OPERACEL").Value '業務1手機
            ' For case type RT, Text136 to Text138 hold UNINBR, ADDE and ADDF instead of the
            ' second salesperson's columns; Text139 is blank in both branches.
            If CaseType = "RT" Then
                Text136.Text = Rs1.Fields("UNINBR").Value   '統一編號
                Text137.Text = Rs1.Fields("ADDE").Value    '地址5
                Text138.Text = Rs1.Fields("ADDF").Value    '地址6
                Text139.Text = ""          '保留欄位
            Else
                Text136.Text = Rs1.Fields("OPERB").Value    '業務2姓名
                Text137.Text = Rs1.Fields("OPERBTEL").Value '業務2電話
                Text138.Text = Rs1.Fields("OPERBCEL").Value '業務2手機
                Text139.Text = ""          '保留欄位
            End If
        End If
        ' Layout "1" applies to both new and existing records. This loop does not clear Text, so
        ' values loaded above are kept.
        If ScreenTurns = "1" Then
            For i As Integer = 0 To 19
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Top = ScrRate * 400 + ScrRate * 300 * i
                Me.Controls("Label1" & i).Left = Me.Left
                Me.Controls("Label1" & i).Width = ScrRate2 * 800
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Text1" & i).Visible = True
                Me.Controls("Text1" & i).Top = ScrRate * 400 + ScrRate * 300 * i
                Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text1" & i).Width = ScrRate2 * 3000
                Me.Controls("Text1" & i).Height = ScrRate * 300
            Next i
            For i As Integer = 20 To 39
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Top = ScrRate * 400 + ScrRate * 300 * (i - 20)
                Me.Controls("Label1" & i).Left = Me.Left + ScrRate2 * 4800
                Me.Controls("Label1" & i).Width = ScrRate2 * 800
                Me.Controls("Label1" & i).Height = ScrRate * 300
                Me.Controls("Text1" & i).Visible = True
                Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                Me.Controls("Text1" & i).Width = ScrRate2 * 3000
                Me.Controls("Text1" & i).Height = ScrRate * 300
            Next i
            '1-20, (1行)
            Label10.Text = "客戶簡名"
            Label11.Text = "全名1 行"
            Label12.Text = "全名2 行"
            Label13.Text = "地址1 行"
            Label14.Text = "地止2 行"
            Label15.Text = "地止3 行"
            Label16.Text = "地止4 行"
            Label17.Text = "電話   1"
            Label18.Text = "電話   2"
            Label19.Text = "傳真   1"
            Label110.Text = "傳真   2"
            Label111.Text = "EMAIL  1"
            Label112.Text = "EMAIL  2"
            Label113.Text = "所屬國家"
            Label114.Text = "交貨條件"
            Label115.Text = "  海運費"
            Label116.Text = "1.材2.噸"
            Label117.Text = "固定利潤"
            Label118.Text = "慣用幣別"
            Label119.Text = "客戶屬性"
            Label120.Text = "嘜頭 1行"
            Label121.Text = "嘜頭 2行"
            Label122.Text = "嘜頭 3行"
            Label123.Text = "嘜頭 4行"
            Label124.Text = "嘜頭 5行"
            Label125.Text = "嘜頭 6行"
            Label126.Text = "嘜頭 7行"
            Label127.Text = "嘜頭 8行"
            Label128.Text = "嘜頭 9行"
            Label129.Text = "嘜頭10行"
            Label130.Text = "老板姓名"
            Label131.Text = "老板電話"
            Label132.Text = "老板手機"
            Label133.Text = "業務1姓名"
            Label134.Text = "業務1電話"
            Label135.Text = "業務1手機"
            ' These RT captions match the RT data branch above, so each label describes the column
            ' shown beside it.
            If CaseType = "RT" Then
                Label136.Text = "統一編號"
                Label137.Text = "地址5"
                Label138.Text = "地址6"
                Label139.Text = "保留欄位"
            Else
                Label136.Text = "業務2姓名"
                Label137.Text = "業務2電話"
                Label138.Text = "業務2手機"
                Label139.Text = "保留欄位"
            End If

            '
            Text10.MaxLength = 14
            Text11.MaxLength = 30
            Text12.MaxLength = 30
            Text13.MaxLength = 30
            Text14.MaxLength = 30
            Text15.MaxLength = 30
            Text16.MaxLength = 30
            Text17.MaxLength = 30
            Text18.MaxLength = 30
            Text19.MaxLength = 20
            Text110.MaxLength = 20
            Text111.MaxLength = 40
            Text112.MaxLength = 40
            Text113.MaxLength = 20
            Text114.MaxLength = 30
            Text115.MaxLength = 7
            Text116.MaxLength = 1
            Text117.MaxLength = 7
            Text118.MaxLength = 3
            Text119.MaxLength = 30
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
            ' With case type RT, Text136 holds UNINBR and is limited to 10 characters instead of
            ' 30.
            If CaseType = "RT" Then
                Text136.MaxLength = 10
                Text137.MaxLength = 30
            Else
                Text136.MaxLength = 30
                Text137.MaxLength = 30
            End If
            Text138.MaxLength = 30
            Text139.MaxLength = 30

            '
            Text10.Width = ScrRate2 * 1800
            Text11.Width = ScrRate2 * 3000
            Text12.Width = ScrRate2 * 3000
            Text13.Width = ScrRate2 * 3000
            Text14.Width = ScrRate2 * 3000
            Text15.Width = ScrRate2 * 3000
            Text16.Width = ScrRate2 * 3000
            Text17.Width = ScrRate2 * 3000
            Text18.Width = ScrRate2 * 3000
            Text19.Width = ScrRate2 * 2500
            Text110.Width = ScrRate2 * 2500
            Text111.Width = ScrRate2 * 3600
            Text112.Width = ScrRate2 * 3600
            Text113.Width = ScrRate2 * 3000
            Text114.Width = ScrRate2 * 3000
            Text115.Width = ScrRate2 * 1000
            Text116.Width = ScrRate2 * 500
            Text117.Width = ScrRate2 * 1000
            Text118.Width = ScrRate2 * 500
            Text119.Width = ScrRate2 * 3000
            Text120.Width = ScrRate2 * 3000
            Text121.Width = ScrRate2 * 3000
            Text122.Width = ScrRate2 * 3000
            Text123.Width = ScrRate2 * 3000
            Text123.Width = ScrRate2 * 3000
            Text125.Width = ScrRate2 * 3000
            Text126.Width = ScrRate2 * 3000
            Text127.Width = ScrRate2 * 3000
            Text128.Width = ScrRate2 * 3000
            Text129.Width = ScrRate2 * 3000
            Text130.Width = ScrRate2 * 3000
            Text131.Width = ScrRate2 * 3000
            Text132.Width = ScrRate2 * 3000
            Text133.Width = ScrRate2 * 3000
            Text134.Width = ScrRate2 * 3000
            Text135.Width = ScrRate2 * 3000
            Text136.Width = ScrRate2 * 3000
            Text137.Width = ScrRate2 * 3000
            Text138.Width = ScrRate2 * 3000
            Text139.Width = ScrRate2 * 3000
            '
            '第2行
            '70-109
            For i As Integer = 70 To 89
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Top = Me.Controls("Label1" & i - 70).Top
                Me.Controls("Label1" & i).Left = Me.Controls("Label1" & i - 70).Left + Me.Controls("Label1" & i - 70).Width + Me.Controls("Text1" & i - 70).Width
                Me.Controls("Label1" & i).Width = ScrRate2 * 4800 - Me.Controls("Label1" & i).Left
                Me.Controls("Label1" & i).Height = ScrRate * 300
            Next i
            ' Hints 90 to 109 pair with right-column rows 20 to 39 and stretch to the 9600
            ' boundary in the same way.
            For i As Integer = 90 To 109
                Me.Controls("Label1" & i).Visible = True
                Me.Controls("Label1" & i).Top = Me.Controls("Label1" & i - 70).Top
                Me.Controls("Label1" & i).Left = Me.Controls("Label1" & i - 70).Left + Me.Controls("Label1" & i - 70).Width + Me.Controls("Text1" & i - 70).Width
                Me.Controls("Label1" & i).Width = ScrRate2 * 9600 - Me.Controls("Label1" & i).Left
                Me.Controls("Label1" & i).Height = ScrRate * 300
            Next i
            ' The hint texts repeat the MaxLength limits set above; the freight condition hint
            ' lists 1 and 2 as the accepted codes.
            Label170.Text = "最多14碼"
            Label171.Text = "最多30碼"
            Label172.Text = "最多30碼"
            Label173.Text = "最多30碼"
            Label174.Text = "最多30碼"
            Label175.Text = "最多30碼"
            Label176.Text = "最多30碼"
            Label177.Text = "最多30碼"
            Label178.Text = "最多30碼"
            Label179.Text = "最多20碼"
            Label180.Text = "最多20碼"
            Label181.Text = "40碼"
            Label182.Text = "40碼"
            Label183.Text = "最多20碼"
            Label184.Text = "最多30碼"
            Label185.Text = "最多7碼,必須輸數字"
            Label186.Text = "運費: CFT 輸 1 CBM 輸 2"
            Label187.Text = "最多7碼,必須輸數字"
            Label188.Text = "最多 3 碼"
            Label189.Text = "最多30碼"
            Label190.Text = "最多30碼"
            Label191.Text = "最多30碼"
            Label192.Text = "最多30碼"
            Label193.Text = "最多30碼"
            Label194.Text = "最多30碼"
            Label195.Text = "最多30碼"
            Label196.Text = "最多30碼"
            Label197.Text = "最多30碼"
            Label198.Text = "最多30碼"
            Label199.Text = "最多30碼"
            Label1100.Text = "最多30碼"
            Label1101.Text = "最多30碼"
            Label1102.Text = "最多30碼"
            Label1103.Text = "最多30碼"
            Label1104.Text = "最多30碼"
            Label1105.Text = "最多30碼"
            Label1106.Text = "最多30碼"
            Label1107.Text = "最多30碼"
            Label1108.Text = "最多30碼"
            Label1109.Text = "最多30碼"
            ' Focus is requested on the code box; if the tutorial branch disabled it, the request
            ' has no effect and Text11 keeps the focus.
            Text10.Focus()
        End If
        ' Layout "2" hands the prepared record over to OdrRmkAdd; any other ScreenTurns value
        ' leaves the screen as set above.
        If ScreenTurns = "2" Then
            OdrRmkAdd()
        End If

    End Sub

End Class
