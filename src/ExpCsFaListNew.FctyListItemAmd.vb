' Fills the factory change-or-delete form from the current row of Rs1 and lays out thirty label
' and text-box pairs in two columns of fifteen, with captions, length limits, widths and a hint
' label beside each box. The caller must already have Rs1 on the wanted row, because values are
' read without any Seek or EOF check. Para2 picks delete or save wording, Para3 = "ADVANCE" gives
' Text119 to Text129 a different set of columns, captions and limits, and Para decides whether the
' help button is shown. Box widths must be set before the hint labels, which are placed from them.
' ScreenTurns "1" builds this first screen, and "2" hands off to OdrRmkItemAmd.
Imports ADODB
Imports System.Data.SqlClient
Imports stdole
Imports Microsoft.Office.Interop

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lays out the first screen for changing or deleting the record loaded in Rs1. Screen 2 is
    ''' handed to OdrRmkItemAmd.
    ''' </summary>
    Public Sub FctyListItemAmd()
        ' Both calls run whatever ScreenTurns holds, so a value other than "1" or "2" lays out
        ' nothing further after these two calls.
        ControlHide()
        CloseAutoSize()
        If ScreenTurns = "1" Then		'第一屏
            ' LblExp0 and Cmd20 share the top row, and Cmd20 starts at 6800, exactly where LblExp0
            ' ends; with ScrRate2 1 and Me.Left 0 the label spans 0 to 6800 and the button 6800 to
            ' 9300.
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0
            LblExp0.Width = ScrRate2 * 6800
            LblExp0.Height = ScrRate * 300
            ' Para2 = "DL" selects the delete wording. Any other value gets the save wording, here
            ' and on Cmd20.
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
            ' The point size scales with FontRate, so FontRate 1 gives 9 points and FontRate 1.5
            ' gives 13.5.
            Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除,不刪按 F4"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If

            ' These base fields are assigned with no DBNull check, so the record must hold a value
            ' in each. Assigning DBNull to Text throws.
            Text10.Text = Rs1.Fields("CODE").Value
            Text11.Text = Rs1.Fields("SNME").Value
            Text12.Text = Rs1.Fields("NAME").Value
            Text13.Text = Rs1.Fields("ADD1").Value
            Text14.Text = Rs1.Fields("ADD2").Value
            Text15.Text = Rs1.Fields("MAILCODE").Value
            Text16.Text = Rs1.Fields("TEL1").Value
            Text17.Text = Rs1.Fields("TEL2").Value
            Text18.Text = Rs1.Fields("FAX1").Value
            Text19.Text = Rs1.Fields("FAX2").Value
            Text110.Text = Rs1.Fields("EMAIL1").Value
            Text111.Text = Rs1.Fields("EMAIL2").Value
            Text112.Text = Rs1.Fields("REGISNBR").Value
            Text113.Text = Rs1.Fields("UNINBR").Value
            Text114.Text = Rs1.Fields("PROD").Value
            Text115.Text = Rs1.Fields("BOSS").Value
            Text116.Text = Rs1.Fields("OPER").Value
            Text117.Text = Rs1.Fields("ASIT").Value
            Text118.Text = Rs1.Fields("SHIP").Value
            ' This choice fixes which columns fill Text119 to Text129, and the captions and limits
            ' set further down test the same Para3 value so they describe the right data.
            If Para3 = "ADVANCE" Then
                ' Advanced-mode fields may be null. A null leaves the box blank.
                If Not IsDBNull(Rs1.Fields("NAME2").Value) Then Text119.Text = Rs1.Fields("NAME2").Value Else Text119.Text = ""
                If Not IsDBNull(Rs1.Fields("ADD3").Value) Then Text120.Text = Rs1.Fields("ADD3").Value Else Text120.Text = ""
                If Not IsDBNull(Rs1.Fields("ADD4").Value) Then Text121.Text = Rs1.Fields("ADD4").Value Else Text121.Text = ""
                If Not IsDBNull(Rs1.Fields("CSTDLR").Value) Then Text122.Text = Rs1.Fields("CSTDLR").Value Else Text122.Text = ""
                If Not IsDBNull(Rs1.Fields("CFTCBM").Value) Then Text123.Text = Rs1.Fields("CFTCBM").Value Else Text123.Text = ""
                If Not IsDBNull(Rs1.Fields("CNTYCODE").Value) Then Text124.Text = Rs1.Fields("CNTYCODE").Value Else Text124.Text = ""
                ' A null tax rate gets a default chosen by Version: "TW" gives 0.05, "CN" gives
                ' 0.17, and any other value gives 0.
                If Not IsDBNull(Rs1.Fields("TAXRATE").Value) Then
                    Text125.Text = Rs1.Fields("TAXRATE").Value
                Else
                    If Version = "TW" Then
                        Text125.Text = "0.05"
                    ElseIf Version = "CN" Then
                        Text125.Text = "0.17"
                    Else
                        Text125.Text = "0"
                    End If
                End If
                ' In advanced mode Text126 and Text127 show fixed input hints, not record values.
                Text126.Text = "材積計算: CFT 輸 1 , CBM 輸 2"
                Text127.Text = "訂單格式: 要印英文請輸入 EN , 中文者空白就好"
                ' Text128 and Text129 are cleared explicitly in advanced mode, so values left in
                ' them by an earlier record are not shown.
                Text128.Text = ""
                Text129.Text = ""
            Else
                ' Outside advanced mode the SUB columns are read with no DBNull check either, so
                ' they carry the same non-null rule as the base fields.
                Text119.Text = Rs1.Fields("SUBNAME").Value
                Text120.Text = Rs1.Fields("SUBADD1").Value
                Text121.Text = Rs1.Fields("SUBADD2").Value
                Text122.Text = Rs1.Fields("SUBTEL1").Value
                Text123.Text = Rs1.Fields("SUBTEL2").Value
                Text124.Text = Rs1.Fields("SUBFAX1").Value
                Text125.Text = Rs1.Fields("SUBFAX2").Value
                Text126.Text = Rs1.Fields("SUBEMAIL1").Value
                Text127.Text = Rs1.Fields("SUBEMAIL2").Value
                Text128.Text = Rs1.Fields("SUBOPER").Value
                Text129.Text = Rs1.Fields("SUBASIT").Value
            End If

            ' Controls are found by name, so Label10..Label129 and Text10..Text129 must all exist.
            ' A missing name returns Nothing and fails on first use. I = 0-14 fills the left
            ' column. I = 15-29 fills the right column, offset 4800, at row I - 15. For example, I
            ' = 17 has the same Top as I = 2: ScrRate * 1600.
            For I As Integer = 0 To 29 Step 1
                If I <= 14 Then
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = ScrRate * 1000 + ScrRate * 300 * I
                    Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 0
                    Me.Controls("Label1" & I).Width = ScrRate2 * 800
                    Me.Controls("Label1" & I).Height = ScrRate * 300
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = ScrRate * 1000 + ScrRate * 300 * I
                    ' Each box butts against its label: in the left column Text1n starts at 0 +
                    ' 800 = 800, and in the right column at 4800 + 800 = 5600 (ScrRate2 1, Me.Left
                    ' 0).
                    Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    Me.Controls("Text1" & I).Width = ScrRate2 * 3000
                    Me.Controls("Text1" & I).Height = ScrRate * 300
                Else
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = ScrRate * 1000 + ScrRate * 300 * (I - 15)
                    Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 4800
                    Me.Controls("Label1" & I).Width = ScrRate2 * 800
                    Me.Controls("Label1" & I).Height = ScrRate * 300
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
                    Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                    Me.Controls("Text1" & I).Width = ScrRate2 * 3000
                    Me.Controls("Text1" & I).Height = ScrRate * 300
                End If
            Next I

            Cmd120.Visible = True
            Cmd120.ForeColor = Color.Blue
            ' This is placed relative to Text129, the last right-column row, so it must come after
            ' the layout loop.
            Cmd120.Top = Text129.Top + ScrRate * 400
            ' At ScrRate2 1, Cmd120 spans 6500 to 9500 on the row below Text129, while CmdHelp
            ' below takes the same Top at Left 0.
            Cmd120.Left = ScrRate2 * 6500
            Cmd120.Width = ScrRate2 * 3000
            Cmd120.Height = ScrRate * 400
            Cmd120.Text = "請點此看這些代碼的用途"
            ' When Para is not FALIST, HelpCode keeps whatever value it already had and the block
            ' below is skipped, so CmdHelp is neither shown nor moved by this method.
            If Para = "FALIST" Then ExpBrarorexA.HelpCode = "FctyListItemAmd"
            ' The help button appears only when Para = "FALIST".
            If Para = "FALIST" And ExpBrarorexA.HelpCode = "FctyListItemAmd" Then
                CmdHelp.Visible = True
                CmdHelp.Top = Cmd120.Top
                CmdHelp.Left = 0
                CmdHelp.Height = ScrRate * 400
                CmdHelp.Width = ScrRate2 * 3000
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If

            Label10.Text = "工廠代碼"
            Label11.Text = "工廠簡名"
            Label12.Text = "工廠全名"
            Label13.Text = "地址1 行"
            Label14.Text = "地止2 行"
            Label15.Text = "郵遞區號"
            Label16.Text = "電話   1"
            Label17.Text = "電話   2"
            Label18.Text = "傳真   1"
            Label19.Text = "傳真   2"
            Label110.Text = "EMAIL  1"
            Label111.Text = "EMAIL  2"
            Label112.Text = "登記證號"
            Label113.Text = "統一編號"
            Label114.Text = "產品項目"
            Label115.Text = "  負責人"
            Label116.Text = "業務經辦"
            Label117.Text = "助理人員"
            Label118.Text = "船務人員"
            ' In advanced mode the captions for rows 119 to 125 name the NAME2, ADD3, ADD4,
            ' CSTDLR, CFTCBM, CNTYCODE and TAXRATE values loaded above, and the captions for rows
            ' 126 to 129 mark those boxes as holding no record data.
            If Para3 = "ADVANCE" Then
                Label119.Text = "廠名 2行"
                Label120.Text = "地址 3行"
                Label121.Text = "地址 4行"
                Label122.Text = "成本幣別"
                Label123.Text = "材積計算"
                Label124.Text = "訂單格式"
                Label125.Text = "營業稅率"
                Label126.Text = "無用途"
                Label127.Text = "無用途"
                Label128.Text = "無用途"
                Label129.Text = "無用途"
            Else
                Label119.Text = "分廠全名"
                Label120.Text = "分廠地址"
                Label121.Text = "地址2 行"
                Label122.Text = "分廠電話"
                Label123.Text = "電話   2"
                Label124.Text = "分廠傳真"
                Label125.Text = "傳真   2"
                Label126.Text = "分廠EMAIL"
                Label127.Text = "EMAIL  2"
                Label128.Text = "分廠經辦"
                Label129.Text = "分廠助理"
            End If

            ' These limits must match the hint texts set in Label170..Label199. Text1n is
            ' described by Label1(n + 70).
            Text10.MaxLength = 8
            Text11.MaxLength = 8
            Text12.MaxLength = 30
            Text13.MaxLength = 30
            Text14.MaxLength = 30
            Text15.MaxLength = 7
            Text16.MaxLength = 30
            Text17.MaxLength = 30
            Text18.MaxLength = 20
            Text19.MaxLength = 20
            Text110.MaxLength = 40
            Text111.MaxLength = 40
            Text112.MaxLength = 12
            Text113.MaxLength = 10
            Text114.MaxLength = 30
            Text115.MaxLength = 30
            Text116.MaxLength = 30
            Text117.MaxLength = 30
            Text118.MaxLength = 30
            Text119.MaxLength = 30
            Text120.MaxLength = 30
            Text121.MaxLength = 30
            ' Advanced mode reuses Text122..Text124 for short codes of 3, 1 and 3 characters,
            ' instead of 15-character phone and fax fields.
            If Para3 = "ADVANCE" Then
                ' The limits of 3, 1 and 3 match the hints "最多3碼", "最多1碼" and "最多3碼" set on
                ' Label192 to Label194 below.
                Text122.MaxLength = 3
                Text123.MaxLength = 1
                Text124.MaxLength = 3
            Else
                Text122.MaxLength = 15
                Text123.MaxLength = 15
                Text124.MaxLength = 15
            End If
            ' Text125 keeps a limit of 15 in both modes, although in advanced mode it holds the
            ' tax rate or the Version default of 0.05, 0.17 or 0.
            Text125.MaxLength = 15
            Text126.MaxLength = 30
            Text127.MaxLength = 30
            Text128.MaxLength = 30
            Text129.MaxLength = 30

            ' These widths replace the 3000 set in the loop. They must be set before the hint loop
            ' below, because each hint is placed right after its box's width.
            Text10.Width = ScrRate2 * 1400
            Text11.Width = ScrRate2 * 1400
            Text12.Width = ScrRate2 * 3000
            Text13.Width = ScrRate2 * 3000
            Text14.Width = ScrRate2 * 3000
            Text15.Width = ScrRate2 * 1400
            Text16.Width = ScrRate2 * 3000
            Text17.Width = ScrRate2 * 3000
            Text18.Width = ScrRate2 * 2500
            Text19.Width = ScrRate2 * 2500
            Text110.Width = ScrRate2 * 3600
            Text111.Width = ScrRate2 * 3600
            Text112.Width = ScrRate2 * 1800
            Text113.Width = ScrRate2 * 1800
            Text114.Width = ScrRate2 * 3000
            Text115.Width = ScrRate2 * 3000
            Text116.Width = ScrRate2 * 3000
            Text117.Width = ScrRate2 * 3000
            Text118.Width = ScrRate2 * 3000
            Text119.Width = ScrRate2 * 3000
            Text120.Width = ScrRate2 * 3000
            Text121.Width = ScrRate2 * 3000
            Text122.Width = ScrRate2 * 2000
            Text123.Width = ScrRate2 * 2000
            Text124.Width = ScrRate2 * 2000
            ' Widening Text125 and Text126 by 1500 and 500 in advanced mode pushes Label195 and
            ' Label196 right by the same amounts; those hint texts are blank in that mode.
            If Para3 = "ADVANCE" Then
                Text125.Width = ScrRate2 * 3500
                Text126.Width = ScrRate2 * 3500
            Else
                Text125.Width = ScrRate2 * 2000
                Text126.Width = ScrRate2 * 3000
            End If
            Text127.Width = ScrRate2 * 3000
            Text128.Width = ScrRate2 * 3000
            Text129.Width = ScrRate2 * 3000

            ' Label1(n + 70) is placed on the same row as Text1n, just past the box's right edge,
            ' and stretched to 4700 in the left column or 9500 in the right. For example, Label12
            ' at 0 with width 800 and Text12 width 3000 give Label172 Left 3800 and Width 900.
            ' Label115 at 4800 with Text115 width 3000 gives Label185 Left 8600 and Width 900.
            ' Text110's width of 3600 leaves Label180 only 4700 - 4400 = 300.
            For I As Integer = 70 To 99 Step 1
                If I <= 84 Then
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = Me.Controls("Label1" & I - 70).Top
                    Me.Controls("Label1" & I).Left = Me.Controls("Label1" & I - 70).Left + Me.Controls("Label1" & I - 70).Width + Me.Controls("Text1" & I - 70).Width
                    Me.Controls("Label1" & I).Width = ScrRate2 * 4700 - Me.Controls("Label1" & I).Left
                    Me.Controls("Label1" & I).Height = ScrRate * 300
                Else
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = Me.Controls("Label1" & I - 70).Top
                    Me.Controls("Label1" & I).Left = Me.Controls("Label1" & I - 70).Left + Me.Controls("Label1" & I - 70).Width + Me.Controls("Text1" & I - 70).Width
                    Me.Controls("Label1" & I).Width = ScrRate2 * 9500 - Me.Controls("Label1" & I).Left
                    Me.Controls("Label1" & I).Height = ScrRate * 300
                End If
            Next I

            Label170.Text = "最多8碼"
            Label171.Text = "最多8碼,中文4字"
            Label172.Text = "最多30碼"
            Label173.Text = "最多30碼"
            Label174.Text = "最多30碼"
            Label175.Text = "最多7碼"
            Label176.Text = "最多30碼"
            Label177.Text = "最多30碼"
            Label178.Text = "最多20碼"
            Label179.Text = "最多20碼"
            Label180.Text = "40碼"
            Label181.Text = "40碼"
            Label182.Text = "最多12碼"
            Label183.Text = "最多10碼"
            Label184.Text = "最多30碼"
            Label185.Text = "最多30碼"
            Label186.Text = "最多30碼"
            Label187.Text = "最多30碼"
            Label188.Text = "最多30碼"
            Label189.Text = "最多30碼"
            Label190.Text = "最多30碼"
            Label191.Text = "最多30碼"
            ' In advanced mode Text125..Text129 hold a rate or fixed hints, so their hint labels
            ' are blanked.
            If Para3 = "ADVANCE" Then
                Label192.Text = "最多3碼"
                Label193.Text = "最多1碼"
                Label194.Text = "最多3碼"
                Label195.Text = ""
                Label196.Text = ""
                Label197.Text = ""
                Label198.Text = ""
                Label199.Text = ""
            Else
                Label192.Text = "最多15碼"
                Label193.Text = "最多15碼"
                Label194.Text = "最多15碼"
                Label195.Text = "最多15碼"
                Label196.Text = "最多30碼"
                Label197.Text = "最多30碼"
                Label198.Text = "最多30碼"
                Label199.Text = "最多30碼"
            End If
            ' The cursor starts in the factory code box.
            Text10.Focus()
        End If
        ' This check is separate from the one for "1"; since ScreenTurns cannot hold both values,
        ' only one screen is built per call.
        If ScreenTurns = "2" Then
            OdrRmkItemAmd()
        End If

    End Sub

End Class
