' Sets up the factory data-entry screen for one code, choosing between a blank new-record form and
' an edit form filled from the shared recordset. Rs1 is sought on the code and its EOF result
' picks the branch, recorded in NewItem as "Y" or "N". In the new-record branch, tutor mode may
' prefill one of four preset records, depending on FaA000. ScreenTurns then picks the second
' stage: "1" rebuilds the two-column grid with captions, length limits and hint labels, and "2"
' passes control to OdrRmkAdd. Rs1 must already be open with an index Seek can use on the code,
' and the form must own the numbered Label1x/Text1x controls that are looked up by name.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Public Sub FctyListAdd()
        '2015/01/27
        ControlHide()  '隱藏所有的LABEL 與TEXT
        CloseAutoSize()
        ' Re-enabled on every call because the preset branches below leave the code box disabled,
        ' and that state would otherwise carry over into the next record.
        Text10.Enabled = True
        ' Both inequalities must hold, so the title check runs only when GoVer is neither LOCAL
        ' nor AZURE, and then only in tutor status Y or X.
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then '線上操作與試算表版面不開放外要設定成自己的公司資料,其他可設定好
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                ChKA000Title()
            End If
        End If
        If ProSinMdl01.Para = "FAA000ADD" Then '系統內定輸入進來的行銷公司
            ' adSeekFirstEQ places the cursor on the first index entry equal to the key; when no
            ' entry matches, ADO leaves the cursor at EOF, which the test below uses.
            ProSinMdl01.Rs1.Seek("A000", SeekEnum.adSeekFirstEQ) 'CODE
        Else
            ProSinMdl01.Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ) 'CODE
        End If
        ' EOF here means the code has no record yet, so the blank-form path runs; otherwise the
        ' cursor stays on the found record, and its fields are read further down.
        If ProSinMdl01.Rs1.EOF Then
            NewItem = "Y"
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0
            ' Horizontal sizes scale by ScrRate2 and vertical ones by ScrRate; with ScrRate2 =
            ' 1.2, for example, the message is 8160 wide.
            LblExp0.Width = ProSinMdl01.ScrRate2 * 6800
            LblExp0.Height = ProSinMdl01.ScrRate * 300
            '
            If ProSinMdl01.Para = "FAA000ADD" Then '系統內定輸入進來的行銷公司
                LblExp0.Text = "這是系統內定[訂單,詢價單] 的的表頭資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            Else
                LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            End If
            '
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
            Cmd20.Height = ProSinMdl01.ScrRate * 600
            Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            ' Para2 "DL" turns the side button into a delete prompt; any other value labels it as
            ' save.
            If ProSinMdl01.Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If
            '-----------------------------------------------------------------------------------------------
            For I As Integer = 0 To 14
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * 300 * I
                Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * 300 * I
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 3000
                Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 300
                ' Cleared so values from a previously shown record don't remain in a new one;
                ' fields a preset below doesn't assign stay empty because of this.
                Me.Controls("Text1" & I).Text = ""
            Next I
            ' Right column: pairs 115 to 129 use row I - 15, so Label115 shares the first row with
            ' Label10, 4800 scaled units to the right.
            For I As Integer = 15 To 29
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * 300 * (I - 15)
                Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 4800
                Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 300
                '
                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
                Me.Controls("Text1" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 3000
                Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Text1" & I).Text = ""
            Next I
            '------------------------------------------------------------------------------------------------
            Cmd120.Visible = True
            Cmd120.ForeColor = Color.Blue
            ' Placed 400 scaled units under Text129, the last box of the right column, whose Top
            ' the loop above has just set.
            Cmd120.Top = Text129.Top + ProSinMdl01.ScrRate * 400
            Cmd120.Left = ProSinMdl01.ScrRate2 * 6500
            Cmd120.Width = ProSinMdl01.ScrRate2 * 3000
            Cmd120.Height = ProSinMdl01.ScrRate * 300
            Cmd120.Text = "請點此看這些代碼的用途"
            '
            '2014/1/27 幫助按鈕
            If ProSinMdl01.Para = "FALIST" Then
                ExpBrarorexA.HelpCode = "FCTYLISTADD"
            Else '不在幫助中.
            End If
            '
            If ProSinMdl01.Para = "FALIST" And ExpBrarorexA.HelpCode = "FCTYLISTADD" Then
                ' The help button is positioned and captioned, but its Visible stays False here.
                CmdHelp.Visible = False '幫助表
                CmdHelp.Top = Cmd120.Top
                CmdHelp.Left = 0
                CmdHelp.Height = ProSinMdl01.ScrRate * 400
                CmdHelp.Width = ProSinMdl01.ScrRate2 * 3000
                CmdHelp.Text = "您可以點此按鈕看操作說明"
                '
            End If
            '
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                ' FaA000 picks which preset fills the blank form, and each preset also needs Para
                ' = "FALIST"; any other combination falls through to the plain path that copies
                ' the typed code.
                If ExpBrarorexA.FaA000 = "N" And ProSinMdl01.Para = "FALIST" Then ' N:無值  P:倉庫 G:GENERAL H:HOUSE
                    ' N:無值  P:倉庫 G:GENERAL H:HOUSE
                    Text10.Text = "A000"
                    Text11.Text = "norrotia"
                    Text12.Text = "馳譽企業有限公司"
                    Text13.Text = "台北市範例路一段1號1樓"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-12345678"
                    Text17.Text = ""
                    Text18.Text = "02-87654321"
                    Text19.Text = ""
                    Text110.Text = "service@company.example"
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = "12345678"
                    Text114.Text = "export system"
                    ' The preset code is fixed, so its box is locked and the cursor starts at the
                    ' short name instead.
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    ' The hint is placed directly under Text114, the bottom box of the left column
                    ' (row 14), starting at the same left edge.
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbNewLine & "1.請依以上資料格式改為您的公司，以設定列印報表時的中文表頭。(代號為A000)" & vbNewLine _
                    & "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    Text11.Focus()
                    '
                ElseIf ExpBrarorexA.FaA000 = "P" And ProSinMdl01.Para = "FALIST" Then
                    ' The warehouse preset uses a five-character code, unlike the four-character
                    ' company-header code.
                    Text10.Text = "A0000"
                    Text11.Text = "倉庫"
                    Text12.Text = "出貨後30天期票"
                    Text13.Text = "台北縣林口鄉XX路XXX號"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-XXXXXXXX"
                    Text17.Text = ""
                    Text18.Text = ""
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = "陳先生"
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbNewLine & "1.請依以上資料格式改為您的公司，以設定列印報表時的倉庫表頭。(代號為A0000)" & vbNewLine _
                    & "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    Text11.Focus()
                ElseIf ExpBrarorexA.FaA000 = "G" And ProSinMdl01.Para = "FALIST" Then
                    Text10.Text = "GENERAL"
                    Text11.Text = "附註"
                    Text12.Text = "下訂單的一般附註條款"
                    Text13.Text = "附註內容在下一頁"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = ""
                    Text17.Text = ""
                    Text18.Text = ""
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = ""
                    ' Text130 to Text134 lie outside the two clearing loops, so only this branch
                    ' writes them in the new-record path.
                    Text130.Text = "1.所有產品及包裝都要標示產地."
                    Text131.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝明細須標示訂單序號."
                    Text132.Text = "3.務請依指示準時交貨"
                    Text133.Text = "4."
                    Text134.Text = "5."
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbNewLine & "1.請依以上資料格式改為您的公司，以設定列印報表時的中文附註。(代號為GENERAL)" & vbNewLine _
                    & "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    Text11.Focus()
                ElseIf ExpBrarorexA.FaA000 = "H" And ProSinMdl01.Para = "FALIST" Then
                    Text10.Text = "HOUSE"
                    Text11.Text = "通知"
                    Text12.Text = "出貨通知指示工廠交貨的地點"
                    Text13.Text = "XX 貨櫃場, 碼頭, 公司倉庫...等"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-12345678"
                    Text17.Text = ""
                    Text18.Text = "02-87654321"
                    Text19.Text = ""
                    Text110.Text = "service@company.example"
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbNewLine & "1.請依以上資料格式改為您的公司，以設定列印報表時的交貨地點。(代號為HOUSE)" & vbNewLine _
                    & "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    Text11.Focus()
                Else
                    ' Fallback for tutor mode without a matching preset: the code box stays
                    ' editable and takes the typed code with surrounding spaces removed.
                    Text10.Enabled = True
                    Text10.Text = Trim(TxtNbr0.Text)
                End If
            Else
                Text10.Enabled = True
                ' Outside tutor mode the new record always starts from the trimmed code typed in
                ' TxtNbr0.
                Text10.Text = Trim(TxtNbr0.Text)
            End If
            '
        Else
            ' Existing-record path: the message is wider (8000 against 6800 scaled), and the
            ' button caption differs when not deleting.
            NewItem = "N"
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0
            LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
            LblExp0.Height = ProSinMdl01.ScrRate * 300
            LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 6800
            Cmd20.Height = ProSinMdl01.ScrRate * 600
            Cmd20.Width = ProSinMdl01.ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            If ProSinMdl01.Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                ' Outside delete mode, the button on an existing record leads to this factory's
                ' remark terms rather than saving.
                Cmd20.Text = "或點此按鈕修改對此工廠的附註條款"
            End If
            ' Thirty fields are copied one per box, Text10 to Text129, in the same order as the
            ' captions set later. Each value must be non-null, because with Option Strict Off a
            ' database Null cannot be converted to the box's string text. The boxes keep the
            ' positions from the previous layout unless ScreenTurns is "1".
            Text10.Text = ProSinMdl01.Rs1.Fields("CODE").Value
            Text11.Text = ProSinMdl01.Rs1.Fields("SNME").Value
            Text12.Text = ProSinMdl01.Rs1.Fields("NAME").Value
            Text13.Text = ProSinMdl01.Rs1.Fields("ADD1").Value
            Text14.Text = ProSinMdl01.Rs1.Fields("ADD2").Value
            Text15.Text = ProSinMdl01.Rs1.Fields("MAILCODE").Value
            Text16.Text = ProSinMdl01.Rs1.Fields("TEL1").Value
            Text17.Text = ProSinMdl01.Rs1.Fields("TEL2").Value
            Text18.Text = ProSinMdl01.Rs1.Fields("FAX1").Value
            Text19.Text = ProSinMdl01.Rs1.Fields("FAX2").Value
            Text110.Text = ProSinMdl01.Rs1.Fields("EMAIL1").Value
            Text111.Text = ProSinMdl01.Rs1.Fields("EMAIL2").Value
            Text112.Text = ProSinMdl01.Rs1.Fields("REGISNBR").Value
            Text113.Text = ProSinMdl01.Rs1.Fields("UNINBR").Value
            Text114.Text = ProSinMdl01.Rs1.Fields("PROD").Value
            Text115.Text = ProSinMdl01.Rs1.Fields("BOSS").Value
            Text116.Text = ProSinMdl01.Rs1.Fields("OPER").Value
            Text117.Text = ProSinMdl01.Rs1.Fields("ASIT").Value
            Text118.Text = ProSinMdl01.Rs1.Fields("SHIP").Value
            Text119.Text = ProSinMdl01.Rs1.Fields("SUBNAME").Value
            Text120.Text = ProSinMdl01.Rs1.Fields("SUBADD1").Value
            Text121.Text = ProSinMdl01.Rs1.Fields("SUBADD2").Value
            Text122.Text = ProSinMdl01.Rs1.Fields("SUBTEL1").Value
            Text123.Text = ProSinMdl01.Rs1.Fields("SUBTEL2").Value
            Text124.Text = ProSinMdl01.Rs1.Fields("SUBFAX1").Value
            Text125.Text = ProSinMdl01.Rs1.Fields("SUBFAX2").Value
            Text126.Text = ProSinMdl01.Rs1.Fields("SUBEMAIL1").Value
            Text127.Text = ProSinMdl01.Rs1.Fields("SUBEMAIL2").Value
            Text128.Text = ProSinMdl01.Rs1.Fields("SUBOPER").Value
            Text129.Text = ProSinMdl01.Rs1.Fields("SUBASIT").Value

        End If
        ' The grid is laid out again for both paths; unlike the blank-form loop, the right column
        ' is anchored at half the form width rather than at 4800 scaled units.
        If ScreenTurns = "1" Then
            For I As Integer = 0 To 14
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * 300 * I
                Me.Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 0
                Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 300
                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * 300 * I
                ' The text box's left edge is the label's left plus 800 scaled units, the label
                ' width, so each box starts exactly where its caption ends.
                Me.Controls("Text1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 800
                Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 3000
                Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 300
            Next I
            For I As Integer = 15 To 29
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * 300 * (I - 15)
                ' The Double result of Me.Width / 2 is converted to an Integer position with
                ' banker's rounding; a form 10001 wide puts the labels at 5000 (5000.5 rounds to
                ' the even value).
                Me.Controls("Label1" & I).Left = Me.Width / 2
                Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 800
                Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 300
                '
                Me.Controls("Text1" & I).Visible = True
                Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
                Me.Controls("Text1" & I).Left = Me.Width / 2 + ProSinMdl01.ScrRate2 * 800
                Me.Controls("Text1" & I).Width = ProSinMdl01.ScrRate2 * 3000
                Me.Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 300
            Next I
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

            ' These limits must stay in step with the hint texts set in Label170 to Label199
            ' below; Text10 takes 8 characters and its hint reads 8, Text110 and Text111 take 40
            ' and their hints read 40.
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
            Text122.MaxLength = 15
            Text123.MaxLength = 15
            Text124.MaxLength = 15
            Text125.MaxLength = 15
            Text126.MaxLength = 30
            Text127.MaxLength = 30
            Text128.MaxLength = 30
            Text129.MaxLength = 30
            ' These widths replace the uniform 3000 given by the loops, narrowing the short fields
            ' such as code, postal code and registration numbers.
            Text10.Width = ProSinMdl01.ScrRate2 * 1400
            Text11.Width = ProSinMdl01.ScrRate2 * 1400
            Text12.Width = ProSinMdl01.ScrRate2 * 3000
            Text13.Width = ProSinMdl01.ScrRate2 * 3000
            Text14.Width = ProSinMdl01.ScrRate2 * 3000
            Text15.Width = ProSinMdl01.ScrRate2 * 1400
            Text16.Width = ProSinMdl01.ScrRate2 * 3000
            Text17.Width = ProSinMdl01.ScrRate2 * 3000
            Text18.Width = ProSinMdl01.ScrRate2 * 2500
            Text19.Width = ProSinMdl01.ScrRate2 * 2500
            Text110.Width = ProSinMdl01.ScrRate2 * 3600
            Text111.Width = ProSinMdl01.ScrRate2 * 3600
            Text112.Width = ProSinMdl01.ScrRate2 * 1800
            Text113.Width = ProSinMdl01.ScrRate2 * 1800
            Text114.Width = ProSinMdl01.ScrRate2 * 3000
            Text115.Width = ProSinMdl01.ScrRate2 * 3000
            Text116.Width = ProSinMdl01.ScrRate2 * 3000
            Text117.Width = ProSinMdl01.ScrRate2 * 3000
            Text118.Width = ProSinMdl01.ScrRate2 * 3000
            Text119.Width = ProSinMdl01.ScrRate2 * 3000
            Text120.Width = ProSinMdl01.ScrRate2 * 3000
            Text121.Width = ProSinMdl01.ScrRate2 * 3000
            Text122.Width = ProSinMdl01.ScrRate2 * 2000
            Text123.Width = ProSinMdl01.ScrRate2 * 2000
            Text124.Width = ProSinMdl01.ScrRate2 * 2000
            Text125.Width = ProSinMdl01.ScrRate2 * 2000
            Text126.Width = ProSinMdl01.ScrRate2 * 3000
            Text127.Width = ProSinMdl01.ScrRate2 * 3000
            Text128.Width = ProSinMdl01.ScrRate2 * 3000
            Text129.Width = ProSinMdl01.ScrRate2 * 3000

            ' Hint labels 170 to 184 pair with row I - 70 of the left column and start right after
            ' its text box, stretching to 4800 scaled. With ScrRate2 = 1 and Me.Left = 0, row 0
            ' gives left 800 + 1400 = 2200 and width 2600; row 10 gives left 800 + 3600 = 4400 and
            ' width 400.
            For I As Integer = 70 To 84
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = Me.Controls("Label1" & I - 70).Top
                Me.Controls("Label1" & I).Left = Me.Controls("Label1" & I - 70).Left + Me.Controls("Label1" & I - 70).Width + Me.Controls("Text1" & I - 70).Width
                Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 4800 - Me.Controls("Label1" & I).Left
                Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 300
            Next I

            ' The upper bound 100 - 1 is 99, so hints 185 to 199 pair with the right column's rows
            ' 115 to 129 and stretch to 9600 scaled. With a form 10000 wide and ScrRate2 = 1, row
            ' 122 gives left 5000 + 800 + 2000 = 7800 and width 1800.
            For I As Integer = 85 To 100 - 1
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).Top = Me.Controls("Label1" & I - 70).Top
                Me.Controls("Label1" & I).Left = Me.Controls("Label1" & I - 70).Left + Me.Controls("Label1" & I - 70).Width + Me.Controls("Text1" & I - 70).Width
                Me.Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 9600 - Me.Controls("Label1" & I).Left
                Me.Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 300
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
            Label192.Text = "最多15碼"
            Label193.Text = "最多15碼"
            Label194.Text = "最多15碼"
            Label195.Text = "最多15碼"
            Label196.Text = "最多30碼"
            Label197.Text = "最多30碼"
            Label198.Text = "最多30碼"
            Label199.Text = "最多30碼"
            ' This overrides the Text11 focus set by a preset, but when a preset has disabled
            ' Text10 the control cannot take focus, so the call has no effect and focus stays on
            ' Text11.
            Text10.Focus()
        End If
        ' "2" skips the grid rebuild and passes control to OdrRmkAdd; any other ScreenTurns value
        ' leaves the layout from the branches above unchanged.
        If ScreenTurns = "2" Then
            OdrRmkAdd()
        End If
    End Sub

End Class
