' Prepares the customer entry screen, for adding a record when the key is not found or editing it
' when it is. Rs1 is positioned with an indexed Seek, on the fixed key "A000" or on the key typed
' into TxtNbr0. If the Seek lands on EOF, NewItem becomes "Y", the fields are blanked and defaults
' are filled in. Otherwise NewItem becomes "N", the record's null fields are written back as empty
' or zero, and its values are copied into Text10 through Text139. ScreenTurns then picks one of
' two paths: "1" lays out the 40 captioned input rows with length limits and hints, and "2" hands
' off to OdrRmkAdd.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Sub CsListAdd()
        ControlHide()
        CloseAutoSize()
        ' The key box starts enabled on every call. Only the tutorial branch below disables it, so
        ' an earlier locked state never carries over.
        Text10.Enabled = True
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
        End If
        ' ADO Seek only works on a recordset opened with an index the provider supports. It leaves
        ' Rs1 either on the first matching row or at EOF, and the branch below depends on that.
        If Para = "CSA000ADD" Then
            Rs1.Seek("A000", SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        End If
        ' EOF after the Seek means no row has this key, so the screen is prepared for a new
        ' record.
        If Rs1.EOF Then
            NewItem = "Y"
            LblExp0.Visible = True
            LblExp0.Top = 0
            ' ScrRate2 scales horizontal positions and widths, and ScrRate scales vertical ones,
            ' so the layout follows the screen size.
            LblExp0.Left = Me.Left + ScrRate2 * 100
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Height = ScrRate * 300
            If Para = "CSA000ADD" Then
                LblExp0.Text = "這是系統內定報價,P/I,INVOICE, PACKING 的的表頭資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            Else
                LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
            End If
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + ScrRate2 * 6800
            Cmd20.Height = ScrRate * 600
            Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Para2 "DL" turns the button into a delete action. Otherwise CaseType "RT" chooses
            ' the notes-terms caption and any other value chooses the plain save caption.
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                If CaseType = "RT" Then
                    Cmd20.Text = "或點此按鈕修改此客戶對工廠的附註條款"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
            End If
            ' Builds two columns of 20 rows from controls found by name. For y = 0..19, Top is
            ' ScrRate*(400 + 300*y) at Left 0. For y = 20..39, the same rows are reused at Left
            ' ScrRate2*4800. For example, y=5 and y=25 both get Top ScrRate*1900. A control name
            ' missing from Me.Controls would give Nothing and fail on the property set.
            For y As Integer = 0 To 39
                If y <= 19 Then
                    Me.Controls("Label1" & y).Visible = True
                    Me.Controls("Label1" & y).Top = ScrRate * 400 + ScrRate * 300 * (y)
                    Me.Controls("Label1" & y).Left = ScrRate2 * (0)
                    Me.Controls("Label1" & y).Width = ScrRate2 * 800
                    Me.Controls("Label1" & y).Height = ScrRate * 300
                    Me.Controls("Text1" & y).Visible = True
                    Me.Controls("Text1" & y).Top = ScrRate * 400 + ScrRate * 300 * (y)
                    Me.Controls("Text1" & y).Left = Me.Left + Me.Controls("Label1" & y).Left + Me.Controls("Label1" & y).Width
                    Me.Controls("Text1" & y).Width = ScrRate2 * 3000
                    Me.Controls("Text1" & y).Height = ScrRate * 300
                    ' Clearing each box here keeps values left over from a previously shown record
                    ' out of the new record.
                    Me.Controls("Text1" & y).Text = ""
                Else
                    Me.Controls("Label1" & y).Visible = True
                    Me.Controls("Label1" & y).Top = ScrRate * 400 + ScrRate * 300 * (y - 20)
                    Me.Controls("Label1" & y).Left = ScrRate2 * 4800
                    Me.Controls("Label1" & y).Width = ScrRate2 * 800
                    Me.Controls("Label1" & y).Height = ScrRate * 300
                    Me.Controls("Text1" & y).Visible = True
                    Me.Controls("Text1" & y).Top = Me.Controls("Label1" & y).Top
                    Me.Controls("Text1" & y).Left = Me.Left + Me.Controls("Label1" & y).Left + Me.Controls("Label1" & y).Width
                    Me.Controls("Text1" & y).Width = ScrRate2 * 3000
                    Me.Controls("Text1" & y).Height = ScrRate * 300
                    Me.Controls("Text1" & y).Text = ""
                End If
            Next y
            ' For Para "CSLIST" the help code is set first, so the following test comes down to
            ' Para being "CSLIST".
            If Para = "CSLIST" Then ExpBrarorexA.HelpCode = "CSLISTADD"
            If Para = "CSLIST" And ExpBrarorexA.HelpCode = "CSLISTADD" Then
                CmdHelp.Visible = True
                CmdHelp.Top = Cmd120.Top
                CmdHelp.Left = 0
                CmdHelp.Height = ScrRate * 400
                CmdHelp.Width = ScrRate2 * 3000
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If
            ' Tutorial mode ("Y" or "X") with no A000 record yet (CsA000 "N") pre-fills sample
            ' company data under the key A000. The key box is locked so the header record is saved
            ' under that key.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ExpBrarorexA.CsA000 = "N" And Para = "CSLIST" Then
                    Text10.Text = "A000"
                    Text11.Text = "SAMPLE TRADING CO., LTD."
                    Text12.Text = ""
                    Text13.Text = "5th.,fl.,No. 1,Section1,"
                    Text14.Text = "Example Road"
                    Text15.Text = "Taipei, Taiwan R.O.C."
                    Text16.Text = ""
                    Text17.Text = "886-2-55501234"
                    Text18.Text = ""
                    Text19.Text = "886-2-55505678"
                    Text110.Text = ""
                    Text111.Text = "export@trading.example"
                    Text112.Text = ""
                    Text113.Text = "ROC"
                    Text114.Text = ""
                    Text116.Text = "1"
                    Text118.Text = "US$"
                    Text10.Enabled = False
                    LblcsA01.Visible = True
                    ' The hint goes directly under the last left-column row. Text119 sits at Top
                    ' ScrRate*6100, so the hint starts at ScrRate*6100 plus one row height.
                    LblcsA01.Top = Text119.Top + Text119.Height
                    LblcsA01.Left = Text119.Left
                    LblcsA01.Text = "↑操作提示：1.請依以上資料格式改為您的公司，以設定列印報表時的英文表頭。(代號為A000)" & Chr(13) & Chr(10) & "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                    ' Text10 is disabled in this branch, so the later Text10.Focus() cannot take
                    ' focus, and Text11 keeps it.
                    Text11.Focus()
                Else
                    Text10.Enabled = True
                    ' Outside the tutorial case the typed key is carried in trimmed. The freight
                    ' basis defaults to "1" and the currency to "US$".
                    Text10.Text = Trim(TxtNbr0.Text)
                    Text116.Text = "1"
                    Text118.Text = "US$"
                End If
            Else
                Text10.Enabled = True
                Text10.Text = Trim(TxtNbr0.Text)
                Text116.Text = "1"
                Text118.Text = "US$"
            End If
        Else
            ' Existing record: the form is filled from the row Rs1 is positioned on.
            NewItem = "N"
            ' Every DBNull field is replaced, "" for adVarWChar fields and 0 for all other types,
            ' and saved with Update. This changes the stored row as well as the display. It is
            ' needed because the copies below assign Value straight to Text and compare it with 0
            ' or Trim it, and a DBNull there would fail.
            For di As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(di).Value) = True Then
                    If Rs1.Fields(di).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(di).Value = ""
                    Else
                        Rs1.Fields(di).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            LblExp0.Visible = True
            LblExp0.Top = 0
            LblExp0.Left = Me.Left + 0
            LblExp0.Width = ScrRate2 * 8000
            LblExp0.Height = ScrRate * 300
            LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
            Cmd20.Visible = True
            Cmd20.Top = LblExp0.Top
            Cmd20.Left = Me.Left + ScrRate2 * 6800
            Cmd20.Height = ScrRate * 600
            Cmd20.Width = ScrRate2 * 2500
            Cmd20.ForeColor = Color.Red
            Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            If Para2 = "DL" Then
                Cmd20.Text = "或點此按鈕刪除"
            Else
                ' In edit mode, without "DL", the caption is always the notes-terms text, whatever
                ' CaseType is.
                Cmd20.Text = "或點此按鈕修改此客戶對工廠的附註條款"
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
            ' A freight of 0 is shown as an empty box rather than "0". The same is done for PRFT
            ' below.
            If Rs1.Fields("FRT").Value <> 0 Then
                Text115.Text = Rs1.Fields("FRT").Value
            Else
                Text115.Text = ""
            End If
            ' A blank CFTCBM falls back to "1", matching the new-record default. Text116 takes one
            ' character, 1 or 2.
            If Trim(Rs1.Fields("CFTCBM").Value) = "" Then
                Text116.Text = "1"
            Else
                Text116.Text = Rs1.Fields("CFTCBM").Value
            End If
            If Rs1.Fields("PRFT").Value <> 0 Then
                Text117.Text = Rs1.Fields("PRFT").Value
            Else
                Text117.Text = ""
            End If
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
            Text136.Text = Rs1.Fields("OPERB").Value
            Text137.Text = Rs1.Fields("OPERBTEL").Value
            Text138.Text = Rs1.Fields("OPERBCEL").Value
            ' Text139 has no matching field, so it is always cleared in edit mode.
            Text139.Text = ""
        End If
        ' Layout "1" repeats the same two-column positions as the new-record loop but does not
        ' clear Text. That keeps the values just loaded from Rs1.
        If ScreenTurns = "1" Then
            For i As Integer = 0 To 39
                If i <= 19 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Label1" & i).Top = ScrRate * 400 + ScrRate * 300 * (i)
                    Me.Controls("Label1" & i).Left = ScrRate2 * (0)
                    Me.Controls("Label1" & i).Width = ScrRate2 * 800
                    Me.Controls("Label1" & i).Height = ScrRate * 300
                    Me.Controls("Text1" & i).Visible = True
                    Me.Controls("Text1" & i).Top = ScrRate * 400 + ScrRate * 300 * (i)
                    Me.Controls("Text1" & i).Left = Me.Left + Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                    Me.Controls("Text1" & i).Width = ScrRate2 * 3000
                    Me.Controls("Text1" & i).Height = ScrRate * 300
                Else
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Label1" & i).Top = ScrRate * 400 + ScrRate * 300 * (i - 20)
                    Me.Controls("Label1" & i).Left = ScrRate2 * 4800
                    Me.Controls("Label1" & i).Width = ScrRate2 * 800
                    Me.Controls("Label1" & i).Height = ScrRate * 300
                    Me.Controls("Text1" & i).Visible = True
                    Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                    Me.Controls("Text1" & i).Left = Me.Left + Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                    Me.Controls("Text1" & i).Width = ScrRate2 * 3000
                    Me.Controls("Text1" & i).Height = ScrRate * 300
                End If
            Next i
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
            Label136.Text = "業務2姓名"
            Label137.Text = "業務2電話"
            Label138.Text = "業務2手機"
            Label139.Text = ""
            ' These MaxLength limits match the "最多N碼" hints set in Label170 through Label1109
            ' further down.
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
            ' Hint labels 70..109 each pair with row i-70. Each one starts just right of its row's
            ' text box and stretches to the next column boundary. For i=75: Left = Me.Left + 0 +
            ' ScrRate2*800 + Text15's width (ScrRate2*3000), and Width = ScrRate2*4800 minus that
            ' Left. Rows 90..109 pair with 20..39 and end at ScrRate2*9600 instead.
            For i As Integer = 70 To 109
                If i <= 89 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Label1" & i).Top = Me.Controls("Label1" & i - 70).Top
                    ' Left uses the width the text box was just given above, so the narrower
                    ' fields (for example Text116 at ScrRate2*500) get hints placed closer to
                    ' them.
                    Me.Controls("Label1" & i).Left = Me.Left + Me.Controls("Label1" & i - 70).Left + Me.Controls("Label1" & i - 70).Width + Me.Controls("Text1" & i - 70).Width
                    Me.Controls("Label1" & i).Width = ScrRate2 * 4800 - Me.Controls("Label1" & i).Left
                    Me.Controls("Label1" & i).Height = ScrRate * 300
                Else
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Label1" & i).Top = Me.Controls("Label1" & i - 70).Top
                    Me.Controls("Label1" & i).Left = Me.Left + Me.Controls("Label1" & i - 70).Left + Me.Controls("Label1" & i - 70).Width + Me.Controls("Text1" & i - 70).Width
                    Me.Controls("Label1" & i).Width = ScrRate2 * 9600 - Me.Controls("Label1" & i).Left
                    Me.Controls("Label1" & i).Height = ScrRate * 300
                End If
            Next i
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
            ' This only takes effect when Text10 is enabled, which is not the case in the tutorial
            ' A000 case.
            Text10.Focus()
        End If
        ' Layout "2" skips the customer field layout and moves to OdrRmkAdd. The Exit Sub keeps it
        ' as the last step.
        If ScreenTurns = "2" Then
            OdrRmkAdd()
            Exit Sub
        End If
    End Sub
End Class
