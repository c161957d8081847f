' Prepares the customer amend or delete screen from the row Rs1 is on. It first fills every Null
' field in that row with "" or 0 and saves it. It then sets the prompt and the action button from
' Para2 and CaseType, copies the row's fields into the Text1 boxes, and lays out forty label and
' box rows in two columns, each followed by a hint label. Rows 36 to 38 switch meaning on CaseType
' "RT", using the same rule CsListSaveItem uses when it writes these boxes back. The focus ends on
' the short-name box.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form with the current Rs1 record for amending, or for confirming a delete when
    ''' Para2 is "DL". Rs1 must already be on the record to show.
    ''' </summary>
    Public Sub CsListItemAmd()
        Call ControlHide()
        Call CloseAutoSize()
        Dim my As Integer
        ' This must run before the fields are copied into the text boxes. Assigning a DBNull value
        ' to Text would fail, and so would the <> 0 and Trim checks below.
        For my = 0 To Rs1.Fields.Count - 1 ', '不行的話改用do while..
            If IsDBNull(Rs1.Fields(my).Value) Then
                ' 202 is the ADO adVarWChar type, which gets an empty string. Every other field
                ' type gets 0.
                If Rs1.Fields(my).Type = 202 Then
                    Rs1.Fields(my).Value = ""
                Else
                    Rs1.Fields(my).Value = 0
                End If
                ' Each filled field is written back at once, so opening this screen can change the
                ' stored record even if the user then cancels.
                Rs1.Update()
            End If
        Next
        ' Hiding it here means it stays hidden unless the CSLIST check near the end shows it
        ' again.
        CmdHelp.Visible = False
        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = Me.Left + 0
        ' The prompt spans from Me.Left to ScrRate2*6800, and Cmd20 starts at ScrRate2*6800 with
        ' the same top, so the button sits directly to the right of the prompt. The button is
        ' twice as tall.
        LblExp0.Width = ScrRate2 * 6800
        LblExp0.Height = ScrRate * 300
        ' Any Para2 other than "DL", including an empty one, gets the amend prompt.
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
        ' The point size scales with FontRate; for example, FontRate 1.2 gives CSng(10.8), so 10.8
        ' points.
        Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        If Para2 = "DL" Then
            Cmd20.Text = "或點此按鈕刪除, 不刪按 F4 鍵 "
        Else
            ' CaseType changes the button text only outside delete mode. In "DL" mode the delete
            ' text is used even for RT.
            If CaseType = "RT" Then
                Cmd20.Text = "或點此按鈕修改此客戶對工廠的附註條款"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If
        End If
        ' Each Text1n box shows the field for row n, and the Label1n caption set further down
        ' names that same field.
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
        ' A freight of 0, including one that was null, is shown as blank rather than "0".
        If Rs1.Fields("FRT").Value <> 0 Then
            Text115.Text = Rs1.Fields("FRT").Value
        Else
            Text115.Text = ""
        End If
        ' A blank freight kind defaults to "1", which the hint at Label186 shows as CFT (2 is
        ' CBM).
        If Trim(Rs1.Fields("CFTCBM").Value) = "" Then
            Text116.Text = "1"
        Else
            Text116.Text = Rs1.Fields("CFTCBM").Value
        End If
        ' Profit follows the same rule as freight, so a 0 shows as blank.
        If Rs1.Fields("PRFT").Value <> 0 Then
            Text117.Text = Rs1.Fields("PRFT").Value
        Else
            Text117.Text = ""
        End If
        ' A blank currency defaults to "US$", which fits the 3-character limit set on Text118.
        If Trim(Rs1.Fields("QDLR").Value) = "" Then
            Text118.Text = "US$"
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
        ' For RT, rows 36 to 38 show UNINBR, ADDE and ADDF. For every other case they show the
        ' second operator's name, phone and mobile. The captions and MaxLength values below switch
        ' on the same test.
        If CaseType = "RT" Then
            Text136.Text = Rs1.Fields("UNINBR").Value
            Text137.Text = Rs1.Fields("ADDE").Value
            Text138.Text = Rs1.Fields("ADDF").Value
            ' Row 39 is cleared in both branches, and CsListSaveItem stores nothing from Text139.
            Text139.Text = ""
        Else
            Text136.Text = Rs1.Fields("OPERB").Value
            Text137.Text = Rs1.Fields("OPERBTEL").Value
            Text138.Text = Rs1.Fields("OPERBCEL").Value
            Text139.Text = ""
        End If

        Dim Di As Integer
        ' The names are built by string joining, so Di = 10 gives "Label110", not "Label11" plus
        ' something. Di 0 to 19 fill the left column and 20 to 39 the right one. Rows start at
        ' ScrRate*400 and are ScrRate*300 apart. For example, Di = 5 and Di = 25 both sit at
        ' ScrRate*1900.
        For Di = 0 To 39
            If Di <= 19 Then
                Me.Controls("Label1" & Di).Visible = True
                Me.Controls("Label1" & Di).Top = ScrRate * 400 + ScrRate * 300 * Di
                Me.Controls("Label1" & Di).Left = Me.Left + ScrRate2 * 0
                Me.Controls("Label1" & Di).Width = ScrRate2 * 800
                Me.Controls("Label1" & Di).Height = ScrRate * 300

                Me.Controls("Text1" & Di).Visible = True
                Me.Controls("Text1" & Di).Top = ScrRate * 400 + ScrRate * 300 * Di
                ' Each box starts where its label ends. For example, in the left column with
                ' ScrRate2 = 1, a label at Me.Left with width 800 puts the box at Me.Left + 800.
                Me.Controls("Text1" & Di).Left = Me.Controls("Label1" & Di).Left + Me.Controls("Label1" & Di).Width
                ' This 3000 is only a default that the width list further down replaces box by
                ' box. Text124 is not in that list, so it keeps this width.
                Me.Controls("Text1" & Di).Width = ScrRate2 * 3000
                Me.Controls("Text1" & Di).Height = ScrRate * 300
            Else
                Me.Controls("Label1" & Di).Visible = True
                Me.Controls("Label1" & Di).Top = ScrRate * 400 + ScrRate * 300 * (Di - 20)
                Me.Controls("Label1" & Di).Left = Me.Left + ScrRate2 * 4800
                Me.Controls("Label1" & Di).Width = ScrRate2 * 800
                Me.Controls("Label1" & Di).Height = ScrRate * 300

                Me.Controls("Text1" & Di).Visible = True
                ' The box takes its label's top, which is the same row formula the left column
                ' uses.
                Me.Controls("Text1" & Di).Top = Me.Controls("Label1" & Di).Top
                Me.Controls("Text1" & Di).Left = Me.Controls("Label1" & Di).Left + Me.Controls("Label1" & Di).Width
                Me.Controls("Text1" & Di).Width = ScrRate2 * 3000
                Me.Controls("Text1" & Di).Height = ScrRate * 300
            End If
        Next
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
        ' Label116 and Label118 are blue because they are the two rows that get a default when
        ' blank. Label186, the freight-kind hint, is blue too.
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

        ' MaxLength limits only what the user types. Text loaded into a box above stays whole even
        ' if longer; for example, a 20-character SNME still shows in full in Text10.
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
        ' For RT, Text136 holds UNINBR and is limited to 10 characters. For other cases it holds
        ' the second operator's name and takes 30.
        If CaseType = "RT" Then
            Text136.MaxLength = 10
            Text137.MaxLength = 30
        Else
            Text136.MaxLength = 30
            Text137.MaxLength = 30
        End If
        Text138.MaxLength = 30
        Text139.MaxLength = 30
        ' These widths must be set before the hint loop below, because that loop places each hint
        ' after its box's width.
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
        Dim NoShow As Integer
        ' NoShow 70 to 109 are the hint labels Label170 to Label1109. Each one pairs with row
        ' NoShow - 70; for example, 75 pairs with Label15 and Text15. Each hint stretches from the
        ' end of its box to the column edge, ScrRate2*4800 on the left or ScrRate2*9600 on the
        ' right.
        For NoShow = 70 To 109
            If NoShow <= 89 Then
                Me.Controls("Label1" & NoShow).Visible = True
                Me.Controls("Label1" & NoShow).Top = Me.Controls("Label1" & (NoShow - 70)).Top
                ' The hint starts at the right edge of its box. For example, with Me.Left = 0 and
                ' ScrRate2 = 1, Label185 pairs with Text115 (width 1000), so Left = 800 + 1000 =
                ' 1800 and Width = 4800 - 1800 = 3000.
                Me.Controls("Label1" & NoShow).Left = Me.Controls("Label1" & (NoShow - 70)).Left + Me.Controls("Label1" & (NoShow - 70)).Width + Me.Controls("Text1" & (NoShow - 70)).Width
                Me.Controls("Label1" & NoShow).Width = (ScrRate2 * 4800) - Me.Controls("Label1" & NoShow).Left
                Me.Controls("Label1" & NoShow).Height = ScrRate * 300
            Else
                Me.Controls("Label1" & NoShow).Visible = True
                Me.Controls("Label1" & NoShow).Top = Me.Controls("Label1" & (NoShow - 70)).Top
                Me.Controls("Label1" & NoShow).Left = Me.Controls("Label1" & (NoShow - 70)).Left + Me.Controls("Label1" & (NoShow - 70)).Width + Me.Controls("Text1" & (NoShow - 70)).Width
                ' Right-column example with the same scales: Label1105 pairs with Text135 (width
                ' 3000), so Left = 4800 + 800 + 3000 = 8600 and Width = 9600 - 8600 = 1000.
                Me.Controls("Label1" & NoShow).Width = (ScrRate2 * 9600) - Me.Controls("Label1" & NoShow).Left
                Me.Controls("Label1" & NoShow).Height = ScrRate * 300
            End If
        Next
        ' HelpCode is set here and then tested on the next line, so under CSLIST the help button
        ' is always shown. Under any other Para it stays hidden from the start of the method.
        If Para = "CSLIST" Then
            ExpBrarorexA.HelpCode = "CsListItemAmd"
        End If
        If Para = "CSLIST" And ExpBrarorexA.HelpCode = "CsListItemAmd" Then
            CmdHelp.Visible = True
            ' The help button takes Cmd120's current top, and this method does not position
            ' Cmd120.
            CmdHelp.Top = Cmd120.Top
            CmdHelp.Left = 0
            CmdHelp.Height = ScrRate * 400
            CmdHelp.Width = ScrRate2 * 3000
            CmdHelp.Text = "您可以點此按鈕看操作說明"
        End If
        ' Each hint states the limit set on its box above; for example, Label170 goes with Text10
        ' and 14. The freight hint at Label185 asks for digits only, and CsListSaveItem stores any
        ' non-numeric freight as 0.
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
        ' Focus starts on the short-name box, the first field.
        Text10.Focus()
    End Sub
End Class
