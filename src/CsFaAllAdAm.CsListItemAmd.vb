' Fills and lays out the screen for editing or deleting one customer record already loaded in Rs1.
' It first replaces null fields in the record and writes them back, then sets the prompt and
' action button text from Para2 and CaseType. It copies the record's columns into the Text1 boxes,
' arranges 20 label/box rows in each of two columns, and sets each box's length limit and width.
' Hint labels are then placed to the right of each box, using those widths, and focus goes to the
' first box. Horizontal sizes are scaled by ScrRate2 and vertical sizes by ScrRate.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits Form

    Sub CsListItemAmd()
        ControlHide()
        CloseAutoSize()
        ' Null cleanup must come first, because assigning a DBNull to a TextBox's Text or
        ' comparing it with 0 below would throw. Only adVarWChar fields get an empty string; a
        ' field of any other type gets 0. Update runs once per null field, so just opening the
        ' record for editing changes the stored row.
        For ii = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(ii).Value) Then
                If Rs1.Fields(ii).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(ii).Value = ""
                Else
                    Rs1.Fields(ii).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' The prompt sits on the top line, above the first row of fields, which starts at
        ' ScrRate*400.
        CmdHelp.Visible = False
        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = Me.Left + 0
        LblExp0.Width = ScrRate2 * 8000
        LblExp0.Height = ScrRate * 300
        ' Para2 "DL" means the record was called up for deletion, so the prompt and button
        ' describe deleting instead of saving.
        If Para2 = "DL" Then
            LblExp0.Text = "這筆資料已經調出, 按 PAGEDOWN 鍵就刪除. 不要刪除請按 F4 鍵 !! "
        Else
            LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
        End If

        Cmd20.Visible = True
        Cmd20.Top = LblExp0.Top
        Cmd20.Left = Me.Left + ScrRate2 * 6800
        Cmd20.Height = ScrRate * 600
        Cmd20.Width = ScrRate2 * 2500
        Cmd20.ForeColor = Color.Red
        Cmd20.Font = New System.Drawing.Font("細明體", CSng(9 * FontRate), FontStyle.Bold)
        If Para2 = "DL" Then
            Cmd20.Text = "或點此按鈕刪除, 不刪按 F4 鍵 "
        Else
            If CaseType = "RT" Then
                Cmd20.Text = "或點此按鈕修改此客戶對工廠的附註條款"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If
        End If

        Text10.Text = Rs1.Fields("SNME").Value
        Text11.Text = Rs1.Fields("NAMEA").Value
        Text12.Text = Rs1.Fields("NAMEB").Value
        Text13.Text = Rs1.Fields("ADDA").Value
        Text14.Text = Rs1.Fields("ADDB").Value
        Text15.Text = Rs1.Fields("ADDC").Value
        Text16.Text = Rs1.Fields("ADDD").Value
        Text17.Text = Rs1.Fields("TEL1").Value
        Text18.Text = Rs1.Fields("TEL2").Value
        Text19.Text = Rs1.Fields("FAX1").Value
        Text110.Text = Rs1.Fields("FAX2").Value
        Text111.Text = Rs1.Fields("EMAIL1").Value
        Text112.Text = Rs1.Fields("EMAIL2").Value
        Text113.Text = Rs1.Fields("CNTY").Value
        Text114.Text = Rs1.Fields("TERM").Value
        ' A zero in FRT is shown as an empty box rather than "0"; PRFT below follows the same
        ' rule.
        If Rs1.Fields("FRT").Value <> 0 Then
            Text115.Text = Rs1.Fields("FRT").Value
        Else
            Text115.Text = ""
        End If
        ' A blank CFTCBM defaults to "1", one of the two codes the hint label beside this box
        ' lists.
        If Trim(Rs1.Fields("CFTCBM").Value) = "" Then '2007/04/24
            Text116.Text = "1"
        Else
            Text116.Text = Rs1.Fields("CFTCBM").Value
        End If

        If Rs1.Fields("PRFT").Value <> 0 Then
            Text117.Text = Rs1.Fields("PRFT").Value
        Else
            Text117.Text = ""
        End If
        ' A blank QDLR defaults to "US$", which exactly fills this box's three-character limit.
        If Trim(Rs1.Fields("QDLR").Value) = "" Then
            Text118.Text = "US$" '2007/04/24
        Else
            Text118.Text = Rs1.Fields("QDLR").Value
        End If

        Text119.Text = Rs1.Fields("GRADE").Value
        Text120.Text = Rs1.Fields("SHMK1").Value
        Text121.Text = Rs1.Fields("SHMK2").Value
        Text122.Text = Rs1.Fields("SHMK3").Value
        Text123.Text = Rs1.Fields("SHMK4").Value
        Text124.Text = Rs1.Fields("SHMK5").Value
        Text125.Text = Rs1.Fields("SHMK6").Value
        Text126.Text = Rs1.Fields("SHMK7").Value
        Text127.Text = Rs1.Fields("SHMK8").Value
        Text128.Text = Rs1.Fields("SHMK9").Value
        Text129.Text = Rs1.Fields("SHMK10").Value

        Text130.Text = Rs1.Fields("BOSS").Value
        Text131.Text = Rs1.Fields("BOSSTEL").Value
        Text132.Text = Rs1.Fields("BOSSCEL").Value
        Text133.Text = Rs1.Fields("OPERA").Value
        Text134.Text = Rs1.Fields("OPERATEL").Value
        Text135.Text = Rs1.Fields("OPERACEL").Value
        Text136.Text = Rs1.Fields("OPERB").Value
        Text137.Text = Rs1.Fields("OPERBTEL").Value
        Text138.Text = Rs1.Fields("OPERBCEL").Value
        ' The fortieth slot is cleared and its label left empty, but the loops below still lay it
        ' out.
        Text139.Text = ""

        ' The extra UNINBR field exists only for CaseType "RT".
        If CaseType = "RT" Then
            If IsDBNull(Rs1.Fields("UNINBR").Value) Then
                Text1110.Text = ""
            Else
                Text1110.Text = Rs1.Fields("UNINBR").Value
            End If
        End If

        ' The control names are built by string concatenation, so index 10 gives "Label110" and
        ' "Text110". These are the same controls that are named directly elsewhere. Rows are 300
        ' units tall from 400: with ScrRate 1, di = 3 puts the row's top at 400 + 900 = 1300.
        For di = 0 To 19
            Me.Controls("Label1" & di).Visible = True
            Me.Controls("Label1" & di).Top = ScrRate * 400 + ScrRate * 300 * di
            Me.Controls("Label1" & di).Left = Me.Left + ScrRate2 * 0
            Me.Controls("Label1" & di).Width = ScrRate2 * 800
            Me.Controls("Label1" & di).Height = ScrRate * 300
            Me.Controls("Text1" & di).Visible = True
            Me.Controls("Text1" & di).Top = ScrRate * 400 + ScrRate * 300 * di
            ' With Me.Left 0 and ScrRate2 1, each box starts at 0 + 0 + 800 = 800, just right of
            ' its label.
            Me.Controls("Text1" & di).Left = Me.Left + Me.Controls("Label1" & di).Left + Me.Controls("Label1" & di).Width
            Me.Controls("Text1" & di).Width = ScrRate2 * 3000
            Me.Controls("Text1" & di).Height = ScrRate * 300
        Next di

        ' Indexes 20 to 39 form the right column starting at 4800; subtracting 20 makes di = 25
        ' share row 5's top of 1900 with ScrRate 1.
        For di = 20 To 39
            Me.Controls("Label1" & di).Visible = True
            Me.Controls("Label1" & di).Top = ScrRate * 400 + ScrRate * 300 * (di - 20)
            Me.Controls("Label1" & di).Left = Me.Left + ScrRate2 * 4800
            Me.Controls("Label1" & di).Width = ScrRate2 * 800
            Me.Controls("Label1" & di).Height = ScrRate * 300
            Me.Controls("Text1" & di).Visible = True
            Me.Controls("Text1" & di).Top = Me.Controls("Label1" & di).Top
            Me.Controls("Text1" & di).Left = Me.Left + Me.Controls("Label1" & di).Left + Me.Controls("Label1" & di).Width
            Me.Controls("Text1" & di).Width = ScrRate2 * 3000
            Me.Controls("Text1" & di).Height = ScrRate * 300
        Next di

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
        Label116.ForeColor = Color.Blue
        Label116.Text = "運費種類"
        Label117.Text = "固定利潤"
        Label118.ForeColor = Color.Blue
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
        Label136.Text = "業務2姓名"
        Label137.Text = "業務2電話"
        Label138.Text = "業務2手機"
        Label139.Text = ""

        ' These limits match the hint labels 170 to 1109 set further down, so a changed limit
        ' needs its hint text changed as well.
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
        Text136.MaxLength = 30
        Text137.MaxLength = 30
        Text138.MaxLength = 30
        Text139.MaxLength = 30
        ' These widths override the uniform 3000 from the layout loops. They must be set before
        ' the hint loop, which positions each hint from its box's width.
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
        ' The "RT" field gets a 21st row in the right column, right below Label139. With ScrRate 1
        ' that is 400 + 300*19 + 300 = 6400.
        If CaseType = "RT" Then
            Text140.MaxLength = 10
            Label1110.Visible = True
            Label1110.Top = Label139.Top + Label139.Height
            Label1110.Left = Me.Left + ScrRate2 * 4800
            Label1110.Width = ScrRate2 * 800
            Label1110.Height = ScrRate * 300
            Label1110.Text = "統一編號"
            Text1110.Visible = True
            Text1110.Top = Label1110.Top
            Text1110.Left = Me.Left + Label1110.Left + Label1110.Width
            Text1110.Width = ScrRate2 * 1000
            Text1110.Height = ScrRate * 300
        End If
        ' -- 2007.10.24 DOWN A01~A39 T01~T19 --
        For dl = 70 To 109
            Me.Controls("Label1" & dl).Visible = True
            Me.Controls("Label1" & dl).Top = Me.Controls("Label1" & (dl - 70)).Top
            Me.Controls("Label1" & dl).Left = Me.Left + Me.Controls("Label1" & (dl - 70)).Left + Me.Controls("Label1" & (dl - 70)).Width + Me.Controls("Text1" & (dl - 70)).Width
            If dl <= 89 Then
                Me.Controls("Label1" & dl).Width = ScrRate2 * 4800 - Me.Controls("Label1" & dl).Left
            Else
                Me.Controls("Label1" & dl).Width = ScrRate2 * 9600 - Me.Controls("Label1" & dl).Left
            End If
            Me.Controls("Label1" & dl).Height = ScrRate * 300
        Next dl
        ' When Para is "CSLIST", the help code is set to this screen's name, which also satisfies
        ' the next condition. CmdHelp is then sized and labelled, level with Cmd120, but its
        ' Visible property is left False.
        If Para = "CSLIST" Then ExpBrarorexA.HelpCode = "CsListItemAmd"
        If Para = "CSLIST" And ExpBrarorexA.HelpCode = "CsListItemAmd" Then
            CmdHelp.Visible = False
            CmdHelp.Top = Cmd120.Top
            CmdHelp.Left = 0
            CmdHelp.Height = ScrRate * 400
            CmdHelp.Width = ScrRate2 * 3000
            CmdHelp.Text = "您可以點此按鈕看操作說明"
        End If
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
        Label186.ForeColor = Color.Blue
        Label186.Text = "1 CFT  2 CBM"
        Label187.Text = "最多3碼"
        Label188.Text = "最多30碼"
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
        ' Editing starts in the first field, the short customer name.
        Text10.Focus()
    End Sub
End Class
