' Prepares the form for entering or editing one code record in the ADO recordset Rs1. The record
' is looked up by the fixed key "A000" when Para is "FAA000ADD", and otherwise by the text of
' TxtNbr0. A miss sets NewItem to "Y" and builds an empty two-column grid, which may be pre-filled
' with sample values picked by FaA000 in tutorial mode. A hit sets NewItem to "N" and copies
' thirty record fields into Text10 through Text129. The ScreenTurns flag then either rebuilds the
' grid with captions, length limits and hint labels, or hands control to OdrRmkAdd. Sizes and
' positions are scaled by the shared factors ScrRate, ScrRate2 and FontRate.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are reached by name, "Label1" or "Text1" joined to an index, so index 12 gives
    ''' "Text112". Index 0 through 29 are the thirty data fields. Index 70 through 99 are the hint
    ''' labels for those same rows.
    ''' </summary>
    Public Sub FctyListAdd()
        'This routine is used to add/delete a new record  
        'record and to assign some fields some default values 
        Call ControlHide()
        Call CloseAutoSize()
        ' Text10 holds the record code. It is unlocked here by default, and the tutorial branches
        ' below may lock it again.
        Text10.Enabled = True
        ' ChKA000Title runs only when GoVer is neither "LOCAL" nor "AZURE".
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then ChKA000Title()
        If Para = "FAA000ADD" Then
            'An A000 Record Might not exist yet, which implies NewItem     
            Rs1.Seek("A000", SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        End If
        ' EOF after the Seek means no record has this key, so the form switches to add mode.
        If Rs1.EOF Then '<We Now Need to Add a New Rcd. -20>
            ' NewItem records which mode the form is in: "Y" for adding a new record, "N" for
            ' editing an existing one.
            NewItem = "Y"
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0 'You can Change Top and Left
            ' Horizontal sizes are multiplied by ScrRate2 and vertical sizes by ScrRate. The same
            ' base numbers therefore scale to the current screen.
            LblExp0.Width = ScrRate2 * 8000
            LblExp0.Height = ScrRate * 300
            ' The A000 header record gets its own prompt, which says it is the built-in order and
            ' inquiry header. Any other new record gets a generic prompt asking for the fields in
            ' order and a PageDown to save.
            If Para = "FAA000ADD" Then
                LblExp0.Text = "這是系統內定[訂單,詢價單] 的的表頭資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            Else
                LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            End If
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            ' Cmd20 sits on the same top row as the prompt label, starting 6800 scaled units to
            ' the right.
            Cmd20.Left = Me.Left + ScrRate2 * 6800 'You can Change Top and Left
            Cmd20.Height = ScrRate * 600
            Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Para2 "DL" turns Cmd20 into a delete button. Any other value makes it a save button.
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                Cmd20.Text = "或點此按鈕存檔"
            End If

            ' This loop builds the left column for rows 0 to 14. Each row is 300 scaled units
            ' below the last, from a base of 1000. For example, x = 12 gives Top = ScrRate * 4600.
            ' Each text box starts where its label ends and is emptied, so a new record starts
            ' blank.
            For x As Integer = 0 To 14
                Me.Controls("Label1" & x).Visible = True
                Me.Controls("Label1" & x).Top = ScrRate * 1000 + ScrRate * 300 * x  'You can Change Top and Left
                Me.Controls("Label1" & x).Left = Me.Left + ScrRate2 * 0
                Me.Controls("Label1" & x).Width = ScrRate2 * 800
                Me.Controls("Label1" & x).Height = ScrRate * 300
                Me.Controls("Text1" & x).Visible = True
                Me.Controls("Text1" & x).Top = ScrRate * 1000 + ScrRate * 300 * x
                Me.Controls("Text1" & x).Left = Me.Controls("Label1" & x).Left + Me.Controls("Label1" & x).Width
                Me.Controls("Text1" & x).Width = ScrRate2 * 3000
                Me.Controls("Text1" & x).Height = ScrRate * 300
                Me.Controls("Text1" & x).Text = ""
            Next
            ' This loop builds the right column for indexes 15 to 29. It uses x - 15 as the row,
            ' so index 20 shares row 5 with index 5. Its labels start 4800 scaled units from the
            ' form's left.
            For x As Integer = 15 To 29
                Me.Controls("Label1" & x).Visible = True
                Me.Controls("Label1" & x).Top = ScrRate * 1000 + ScrRate * 300 * (x - 15) 'You can Change Top and Left
                Me.Controls("Label1" & x).Left = Me.Left + ScrRate2 * 4800
                Me.Controls("Label1" & x).Width = ScrRate2 * 800
                Me.Controls("Label1" & x).Height = ScrRate * 300
                Me.Controls("Text1" & x).Visible = True
                Me.Controls("Text1" & x).Top = Me.Controls("Label1" & x).Top
                Me.Controls("Text1" & x).Left = Me.Controls("Label1" & x).Left + Me.Controls("Label1" & x).Width
                Me.Controls("Text1" & x).Width = ScrRate2 * 3000
                Me.Controls("Text1" & x).Height = ScrRate * 300
                Me.Controls("Text1" & x).Text = ""
            Next
            Cmd120.Visible = True
            Cmd120.ForeColor = Color.Blue
            ' Cmd120 is placed 400 scaled units below Text129, the last right-column box. It must
            ' come after the loop above, which gives Text129 its position.
            Cmd120.Top = Text129.Top + ScrRate * 400
            Cmd120.Left = ScrRate2 * 6500
            Cmd120.Width = ScrRate2 * 3000
            Cmd120.Height = ScrRate * 300
            Cmd120.Text = "請點此看這些代碼的用途"

            ' In the FALIST case, HelpCode is set first, so the next test depends only on Para.
            ' CmdHelp is then given a place and a caption on the Cmd120 row but is left hidden.
            If Para = "FALIST" Then HelpCode = "FCTYLISTADD"
            If Para = "FALIST" And HelpCode = "FCTYLISTADD" Then
                CmdHelp.Visible = False
                CmdHelp.Top = Cmd120.Top
                CmdHelp.Left = 0
                CmdHelp.Height = ScrRate * 400
                CmdHelp.Width = ScrRate2 * 3000
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If
            ' Tutorial sample data is filled in only when TutorStatus is "Y" or "X" and Para is
            ' "FALIST". FaA000 then picks one of four sample records: "N" for the A000 report
            ' header, "P" for the A0000 warehouse, "G" for GENERAL order notes and "H" for the
            ' HOUSE delivery place. Any other FaA000 value falls through to the plain code
            ' assignment.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                If FaA000 = "N" And Para = "FALIST" Then
                    Text10.Text = "A000"
                    Text11.Text = "範例"
                    Text12.Text = "範例貿易有限公司"
                    Text13.Text = "台北市範例路一段1號1樓"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-12345678"
                    Text17.Text = ""
                    Text18.Text = "02-87654321"
                    Text19.Text = ""
                    Text110.Text = "sales@sample-trading.example"
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = "12345678"
                    Text114.Text = "export system"
                    ' Locking Text10 keeps the sample's fixed code, so the user can only edit the
                    ' other fields.
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    ' The hint sits directly under Text114. It tells the user to replace the
                    ' sample with their own details and to press PageDown, and it says the sample
                    ' is saved as shown if left unchanged.
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbCrLf & _
                        "1.請依以上資料格式改為您的公司，" & _
                        "以設定列印報表時的中文表頭。(代號為A000)" & vbCrLf & _
                        "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    ' Focus goes to Text11 because the code box is locked.
                    Text11.Focus()
                ElseIf FaA000 = "P" And Para = "FALIST" Then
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
                    ' Only this sample sets Text115 and Text116. The other samples leave them
                    ' empty from the clearing loop above.
                    Text115.Text = ""
                    Text116.Text = "陳先生"
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbCrLf & _
                        "1.請依以上資料格式改為您的公司，" & _
                        "以設定列印報表時的倉庫表頭。(代號為A0000)" & vbCrLf & _
                        "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    Text11.Focus()
                ElseIf FaA000 = "G" And Para = "FALIST" Then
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
                    ' Text130 through Text134 hold numbered note lines that only the GENERAL
                    ' sample fills. They are outside the 0 to 29 range that the clearing loops
                    ' empty.
                    Text130.Text = "1.所有產品及包裝都要標示產地."
                    Text131.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝明細須標示訂單序號."
                    Text132.Text = "3.務請依指示準時交貨"
                    Text133.Text = "4."
                    Text134.Text = "5."
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbCrLf & _
                        "1.請依以上資料格式改為您的公司，" & _
                        "以設定列印報表時的中文附註。(代號為GENERAL)" & vbCrLf & _
                        "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    Text11.Focus()
                ElseIf FaA000 = "H" And Para = "FALIST" Then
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
                    Text110.Text = "sales@sample-trading.example"
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text10.Enabled = False
                    LblcsfaA01.Visible = True
                    LblcsfaA01.Top = Text114.Top + Text114.Height
                    LblcsfaA01.Left = Text114.Left
                    LblcsfaA01.Text = "↑操作提示：" & vbCrLf & _
                        "1.請依以上資料格式改為您的公司，" & _
                        "以設定列印報表時的交貨地點。(代號為HOUSE)" & vbCrLf & _
                        "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    Text11.Focus()
                Else
                    Text10.Enabled = True
                    ' When no sample applies, the code box takes "A000" for the header-add case,
                    ' or else the trimmed lookup text. That way a new record is keyed by what the
                    ' user searched for.
                    Text10.Text = If(Para = "FAA000ADD", "A000", Trim(TxtNbr0.Text))
                End If
            Else
                ' Outside tutorial mode, the same code assignment as the sample fallback above is
                ' used.
                Text10.Enabled = True
                Text10.Text = If(Para = "FAA000ADD", "A000", Trim(TxtNbr0.Text))
            End If

        Else '<We Now Need to Modify Added Rcd in the File. -21>
            ' Edit mode: the record was found, so its stored values are loaded for changes.
            NewItem = "N"
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0 'You can Change Top and Left
            LblExp0.Width = ScrRate2 * 8000
            LblExp0.Height = ScrRate * 300
            LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + ScrRate2 * 6800 'You can Change Top and Left
            Cmd20.Height = ScrRate * 600
            Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                ' For an existing record, a non-delete Cmd20 is labelled for editing the notes
                ' attached to this factory rather than for saving.
                Cmd20.Text = "或點此按鈕修改對此工廠的附註條款"
            End If
            ' Fields are copied in the grid's index order, from CODE into Text10 through SUBASIT
            ' into Text129. The first fifteen fill the left column and the branch-office fields
            ' fill the right. This branch does not position or show the grid, so layout comes only
            ' from the ScreenTurns block below.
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
        ' ScreenTurns "1" runs for both modes and overrides the layout from the add branch. The
        ' right column now starts at half the form width instead of a fixed 4800 scaled units.
        If ScreenTurns = "1" Then
            For x As Integer = 0 To 14
                Me.Controls("Label1" & x).Visible = True
                Me.Controls("Label1" & x).Top = ScrRate * 1000 + ScrRate * 300 * x  'You can Change Top and Left
                Me.Controls("Label1" & x).Left = Me.Left + ScrRate2 * 0
                Me.Controls("Label1" & x).Width = ScrRate2 * 800
                Me.Controls("Label1" & x).Height = ScrRate * 300
                Me.Controls("Text1" & x).Visible = True
                Me.Controls("Text1" & x).Top = ScrRate * 1000 + ScrRate * 300 * x
                Me.Controls("Text1" & x).Left = Me.Left + ScrRate2 * 800
                Me.Controls("Text1" & x).Width = ScrRate2 * 3000
                Me.Controls("Text1" & x).Height = ScrRate * 300
            Next
            For x As Integer = 15 To 29
                Me.Controls("Label1" & x).Visible = True
                Me.Controls("Label1" & x).Top = ScrRate * 1000 + ScrRate * 300 * (x - 15) 'You can Change Top and Left
                Me.Controls("Label1" & x).Left = Me.Width / 2
                Me.Controls("Label1" & x).Width = ScrRate2 * 800
                Me.Controls("Label1" & x).Height = ScrRate * 300
                Me.Controls("Text1" & x).Visible = True
                Me.Controls("Text1" & x).Top = Me.Controls("Label1" & x).Top
                Me.Controls("Text1" & x).Left = Me.Width / 2 + ScrRate2 * 800
                Me.Controls("Text1" & x).Width = ScrRate2 * 3000
                Me.Controls("Text1" & x).Height = ScrRate * 300
            Next
            ' Each caption matches the record field copied into the text box of the same index.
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
            ' These MaxLength limits cap what each box accepts, and the hint labels below state
            ' the same caps. For example, Text15 accepts 7 characters and Label175 says at most 7.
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
            ' These widths replace the uniform 3000-unit width from the loops. They must be set
            ' before the hint loops, which read each text box's width to place the hint beside it.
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
            Text125.Width = ScrRate2 * 2000
            Text126.Width = ScrRate2 * 3000
            Text127.Width = ScrRate2 * 3000
            Text128.Width = ScrRate2 * 3000
            Text129.Width = ScrRate2 * 3000
            ' Each hint label x sits on the row of field x - 70. Its Left is that field's label
            ' Left + label Width + text Width. For x = 72, the hint goes just past Text12. Its
            ' width stretches to the 4800 scaled-unit mark.
            For x As Integer = 70 To 84
                Me.Controls("Label1" & x).Visible = True
                Me.Controls("Label1" & x).Top = Me.Controls("Label1" & x - 70).Top  'You can Change Top and Left
                Me.Controls("Label1" & x).Left = Me.Controls("Label1" & x - 70).Left + _
                Me.Controls("Label1" & x - 70).Width + Me.Controls("Text1" & x - 70).Width
                Me.Controls("Label1" & x).Width = ScrRate2 * 4800 - Me.Controls("Label1" & x).Left
                Me.Controls("Label1" & x).Height = ScrRate * 300
            Next
            ' Hints for the right column use the same x - 70 pairing, for example 85 with Text115.
            ' They stretch to the 9600 scaled-unit mark.
            For x As Integer = 85 To 99
                Me.Controls("Label1" & x).Visible = True
                Me.Controls("Label1" & x).Top = Me.Controls("Label1" & x - 70).Top  'You can Change Top and Left
                Me.Controls("Label1" & x).Left = Me.Controls("Label1" & x - 70).Left + _
                Me.Controls("Label1" & x - 70).Width + Me.Controls("Text1" & x - 70).Width
                Me.Controls("Label1" & x).Width = ScrRate2 * 9600 - Me.Controls("Label1" & x).Left
                Me.Controls("Label1" & x).Height = ScrRate * 300
            Next
            Label170.Text = "最多8碼"
            ' Text11 allows 8 characters, and this hint notes that equals 4 Chinese characters.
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
            ' Focus returns to the code box at the top of the left column.
            Text10.Focus()
        End If
        If ScreenTurns = "2" Then '=外銷出貨,訂貨單= *****
            ' This is tested separately from ScreenTurns "1". Any other ScreenTurns value keeps
            ' only the layout set in the add branch, and an edited record gets no grid layout
            ' here.
            Call OdrRmkAdd()
        End If
    End Sub

End Class
