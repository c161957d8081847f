' Sets up the customer entry screen for adding or amending one customer, keyed by the code typed
' in TxtNbr0. When Para2 is "AD", Rs1 is searched for that code. A miss sets NewItem to "Y", lays
' out a blank two-column grid of forty fields and may prefill a tutorial sample record. A hit sets
' NewItem to "N" and copies the record's columns into Text10 through Text139. ScreenTurns then
' picks a branch: "1" applies captions, length limits, widths and hint labels to the same
' controls, and "2" hands over to OdrRmkAdd.
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits Form

    ''' <summary>
    ''' ControlHide and CloseAutoSize run first, so the screen starts from their state before any
    ''' control is shown or placed below; Text10 is re-enabled at once because only the tutorial
    ''' branch later locks it.
    ''' </summary>
    Public Sub CsListAddAmd()
        ControlHide()
        CloseAutoSize()
        Text10.Enabled = True
        ' ChKA000Title runs only when GoVer is neither "LOCAL" nor "AZURE" and the tutorial status
        ' is "Y" or "X"; both conditions must hold.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If TutorStatus = "Y" Or TutorStatus = "X" Then ChKA000Title()
        End If
        If Para2 = "AD" Then
            ' ADO's Seek searches the recordset's current Index, so Rs1 must already have one set
            ' when this runs. The trimmed code is the key, and EOF afterwards means no matching
            ' row, i.e. a new customer.
            Rs1.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                ' NewItem records add versus amend for this screen: "Y" here for a new record, "N"
                ' in the found branch.
                NewItem = "Y"
                LblExp0.Visible = True
                ' The banner for a new record sits at the form's left edge and is 6800 units wide
                ' scaled by ScrRate2; the existing-record banner is offset 1000 units and is 9600
                ' wide.
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + ScrRate2 * 0
                LblExp0.Width = ScrRate2 * 6800
                LblExp0.Height = ScrRate * 300
                If Para2 = "DL" Then
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If
                ' Para "CSA000ADD" gets a banner about the default header data for quotations,
                ' P/I, invoice and packing; any other Para gets the generic new-record banner.
                ' Both ask for PAGEDOWN to save.
                If Para = "CSA000ADD" Then
                    LblExp0.Text = "這是系統內定報價,P/I,INVOICE, PACKING 的的表頭資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                Else
                    LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                End If
                ' Controls are found by name, so "Label1" & x gives Label10 to Label119 for x = 0
                ' to 19; for example x = 10 gives "Text110". Each row's Top is ScrRate*400 +
                ' ScrRate*300*x, so with ScrRate = 1 row 3 starts at 1300. The text box sits right
                ' after its 800-wide label.
                For x As Integer = 0 To 19
                    Controls("Label1" & x).Visible = True
                    Controls("Label1" & x).Top = ScrRate * 400 + ScrRate * 300 * x
                    Controls("Label1" & x).Left = Me.Left
                    Controls("Label1" & x).Width = ScrRate2 * 800
                    Controls("Label1" & x).Height = ScrRate * 300
                    Controls("Text1" & x).Visible = True
                    Controls("Text1" & x).Top = ScrRate * 400 + ScrRate * 300 * x
                    Controls("Text1" & x).Left = Controls("Label1" & x).Left + Controls("Label1" & x).Width
                    Controls("Text1" & x).Width = ScrRate2 * 3000
                    Controls("Text1" & x).Height = ScrRate * 300
                    ' Fields are cleared so values left from an earlier record never carry into a
                    ' new one.
                    Controls("Text1" & x).Text = ""
                Next x
                ' The second column holds indexes 20 to 39, starting at ScrRate2*4800. It reuses
                ' rows 0 to 19 through (x - 20), so Label120 lines up with Label10.
                For x As Integer = 20 To 39
                    Controls("Label1" & x).Visible = True
                    Controls("Label1" & x).Top = ScrRate * 400 + ScrRate * 300 * (x - 20)
                    Controls("Label1" & x).Left = Me.Left + ScrRate2 * 4800
                    Controls("Label1" & x).Width = ScrRate2 * 800
                    Controls("Label1" & x).Height = ScrRate * 300
                    Controls("Text1" & x).Visible = True
                    Controls("Text1" & x).Top = Controls("Label1" & x).Top
                    Controls("Text1" & x).Left = Controls("Label1" & x).Left + Controls("Label1" & x).Width
                    Controls("Text1" & x).Width = ScrRate2 * 3000
                    Controls("Text1" & x).Height = ScrRate * 300
                    Controls("Text1" & x).Text = ""
                Next x
                ' HelpCode is set first, so the check that follows passes whenever Para is
                ' "CSLIST".
                If Para = "CSLIST" Then
                    HelpCode = "CSLISTADD"
                End If
                If Para = "CSLIST" And HelpCode = "CSLISTADD" Then
                    CmdHelp.Visible = True
                    CmdHelp.Top = ScrRate * 100
                    ' The help button aligns with Text22, the first text box of the right column.
                    ' Its width is ScrRate2*9600/6*2, which is 3200 when ScrRate2 = 1.
                    CmdHelp.Left = Text22.Left
                    CmdHelp.Height = ScrRate * 400
                    CmdHelp.Width = ScrRate2 * 9600 / 6 * 2
                    CmdHelp.Text = "您可以點此按鈕看操作說明"
                End If
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    ' In tutorial mode, when CsA000 is "N" and Para is "CSLIST", the form is
                    ' prefilled with a sample company under code A000. Text10 is locked so the
                    ' code stays A000, and a hint is placed just below Text119. Every other path
                    ' puts the trimmed lookup code into Text10 and leaves it editable.
                    If CsA000 = "N" And Para = "CSLIST" Then
                        Text10.Text = "A000"
                        Text11.Text = "SAMPLE TRADING CO., LTD."
                        Text12.Text = ""
                        Text13.Text = "5th.,fl.,No. 1,Section1,"
                        Text14.Text = "Sample Road"
                        Text15.Text = "Taipei, Taiwan R.O.C."
                        Text16.Text = ""
                        Text17.Text = "886-2-00000001"
                        Text18.Text = ""
                        Text19.Text = "886-2-00000002"
                        Text110.Text = ""
                        Text111.Text = "export@trading.example"
                        Text112.Text = ""
                        Text113.Text = "ROC"
                        Text114.Text = ""
                        Text10.Enabled = False
                        LblcsA01.Visible = True
                        ' The hint's Top is Text119's Top plus its Height, which puts it directly
                        ' under the last row of the left column.
                        LblcsA01.Top = Text119.Top + Text119.Height
                        LblcsA01.Left = Text119.Left
                        LblcsA01.Text = "↑操作提示：1.請依以上資料格式改為您的公司，以設定列印報表時的英文表頭。(代號為A000)" & vbCrLf & "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                        Text11.Focus()
                    Else
                        Text10.Enabled = True
                        Text10.Text = Trim(TxtNbr0.Text)
                    End If
                Else
                    Text10.Enabled = True
                    Text10.Text = Trim(TxtNbr0.Text)
                End If
            Else
                NewItem = "N"
                LblExp0.Visible = True
                LblExp0.Top = 0
                LblExp0.Left = Me.Left + ScrRate2 * 1000
                LblExp0.Width = ScrRate2 * 9600
                LblExp0.Height = ScrRate * 300
                LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
                ' The existing record is copied column by column into the fields; the order of
                ' Text10 to Text139 here fixes which column each on-screen field shows.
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
                ' FRT and PRFT show as blank when they are zero, so an unset amount appears empty
                ' rather than as "0"; any non-zero value is shown as stored.
                If Rs1.Fields("FRT").Value <> 0 Then
                    Text115.Text = Rs1.Fields("FRT").Value
                Else
                    Text115.Text = ""
                End If
                If Rs1.Fields("PRFT").Value <> 0 Then
                    Text116.Text = Rs1.Fields("PRFT").Value
                Else
                    Text116.Text = ""
                End If
                Text117.Text = Rs1.Fields("GRADE").Value
                Text118.Text = Rs1.Fields("SHMK1").Value
                Text119.Text = Rs1.Fields("SHMK2").Value
                Text120.Text = Rs1.Fields("SHMK3").Value
                Text121.Text = Rs1.Fields("SHMK4").Value
                Text122.Text = Rs1.Fields("SHMK5").Value
                Text123.Text = Rs1.Fields("SHMK6").Value
                Text124.Text = Rs1.Fields("SHMK7").Value
                Text125.Text = Rs1.Fields("SHMK8").Value
                Text126.Text = Rs1.Fields("SHMK9").Value
                Text127.Text = Rs1.Fields("SHMK10").Value
                Text128.Text = Rs1.Fields("BOSS").Value
                Text129.Text = Rs1.Fields("BOSSTEL").Value
                Text130.Text = Rs1.Fields("BOSSCEL").Value
                Text131.Text = Rs1.Fields("OPERA").Value
                Text132.Text = Rs1.Fields("OPERATEL").Value
                Text133.Text = Rs1.Fields("OPERACEL").Value
                Text134.Text = Rs1.Fields("OPERB").Value
                Text135.Text = Rs1.Fields("OPERBTEL").Value
                Text136.Text = Rs1.Fields("OPERBCEL").Value
                Text137.Text = Rs1.Fields("OPERC").Value
                Text138.Text = Rs1.Fields("OPERCTEL").Value
                Text139.Text = Rs1.Fields("OPERCCEL").Value
            End If
            ' The layout is repeated here because the existing-record branch places nothing
            ' itself; for a new record the positions simply end up the same as in the earlier
            ' loops.
            If ScreenTurns = "1" Then
                For x As Integer = 0 To 19
                    Controls("Label1" & x).Visible = True
                    Controls("Label1" & x).Top = ScrRate * 400 + ScrRate * 300 * x
                    Controls("Label1" & x).Left = Me.Left
                    Controls("Label1" & x).Width = ScrRate2 * 800
                    Controls("Label1" & x).Height = ScrRate * 300
                    Controls("Text1" & x).Visible = True
                    Controls("Text1" & x).Top = ScrRate * 400 + ScrRate * 300 * x
                    Controls("Text1" & x).Left = Controls("Label1" & x).Left + Controls("Label1" & x).Width
                    Controls("Text1" & x).Width = ScrRate2 * 3000
                    Controls("Text1" & x).Height = ScrRate * 300
                Next x
                For x As Integer = 20 To 39
                    Controls("Label1" & x).Visible = True
                    Controls("Label1" & x).Top = ScrRate * 400 + ScrRate * 300 * (x - 20)
                    Controls("Label1" & x).Left = Me.Left + ScrRate2 * 4800
                    Controls("Label1" & x).Width = ScrRate2 * 800
                    Controls("Label1" & x).Height = ScrRate * 300
                    Controls("Text1" & x).Visible = True
                    Controls("Text1" & x).Top = Controls("Label1" & x).Top
                    Controls("Text1" & x).Left = Controls("Label1" & x).Left + Controls("Label1" & x).Width
                    Controls("Text1" & x).Width = ScrRate2 * 3000
                    Controls("Text1" & x).Height = ScrRate * 300
                Next x
                ' These captions name each field in the same order used in the found-record
                ' branch, e.g. Label115 is the per-unit freight field that FRT fills.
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
                Label115.Text = "1 材運費"
                Label116.Text = "固定利潤"
                Label117.Text = "客戶屬性"
                Label118.Text = "嘜頭 1行"
                Label119.Text = "嘜頭 2行"
                Label120.Text = "嘜頭 3行"
                Label121.Text = "嘜頭 4行"
                Label122.Text = "嘜頭 5行"
                Label123.Text = "嘜頭 6行"
                Label124.Text = "嘜頭 7行"
                Label125.Text = "嘜頭 8行"
                Label126.Text = "嘜頭 9行"
                Label127.Text = "嘜頭10行"
                Label128.Text = "老板姓名"
                Label129.Text = "老板電話"
                Label130.Text = "老板手機"
                Label131.Text = "業務1姓名"
                Label132.Text = "業務1電話"
                Label133.Text = "業務1手機"
                Label134.Text = "業務2姓名"
                Label135.Text = "業務2電話"
                Label136.Text = "業務2手機"
                Label137.Text = "業務3姓名"
                Label138.Text = "業務3電話"
                Label139.Text = "業務3手機"
                ' MaxLength limits only how many characters can be typed. The digits-only rule
                ' that the hints state for Text115 and Text116 is not enforced by this setting.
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
                Text116.MaxLength = 7
                Text117.MaxLength = 30
                Text118.MaxLength = 30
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
                ' Widths must be set before the hint loops below, because each hint's Left is
                ' computed from its text box's Width; changing a width here moves that row's hint.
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
                Text116.Width = ScrRate2 * 1000
                Text117.Width = ScrRate2 * 3000
                Text118.Width = ScrRate2 * 3000
                Text119.Width = ScrRate2 * 3000
                Text120.Width = ScrRate2 * 3000
                Text121.Width = ScrRate2 * 3000
                Text122.Width = ScrRate2 * 3000
                Text123.Width = ScrRate2 * 3000
                Text124.Width = ScrRate2 * 3000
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
                ' Hint labels Label170 to Label189 sit on the same rows as Label10 to Label119,
                ' just right of each text box, and stretch to the column boundary at
                ' ScrRate2*4800. Example with ScrRate2 = 1 and Me.Left = 0: Label170's Left = 0 +
                ' 800 + 1800 = 2600, so its Width is 4800 - 2600 = 2200.
                For x As Integer = 70 To 89
                    Controls("Label1" & x).Visible = True
                    Controls("Label1" & x).Top = Controls("Label1" & (x - 70)).Top
                    Controls("Label1" & x).Left = Controls("Label1" & (x - 70)).Left + Controls("Label1" & (x - 70)).Width + Controls("Text1" & (x - 70)).Width
                    Controls("Label1" & x).Width = ScrRate2 * 4800 - Controls("Label1" & x).Left
                    Controls("Label1" & x).Height = ScrRate * 300
                Next x
                ' The right-column hints, Label190 to Label1109, follow the same rule but stretch
                ' to ScrRate2*9600. Indexes 90 to 109 minus 70 map onto Label120 to Label139 and
                ' Text120 to Text139.
                For x As Integer = 90 To 109
                    Controls("Label1" & x).Visible = True
                    Controls("Label1" & x).Top = Controls("Label1" & (x - 70)).Top
                    Controls("Label1" & x).Left = Controls("Label1" & (x - 70)).Left + Controls("Label1" & (x - 70)).Width + Controls("Text1" & (x - 70)).Width
                    Controls("Label1" & x).Width = ScrRate2 * 9600 - Controls("Label1" & x).Left
                    Controls("Label1" & x).Height = ScrRate * 300
                Next x
                ' Each hint's text repeats the MaxLength set above for its field, so a limit
                ' changed there needs its hint changed to match.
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
                Label186.Text = "最多7碼,必須輸數字"
                Label187.Text = "最多30碼"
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
                ' Focus goes to the customer code field once the layout is finished.
                Text10.Focus()
            End If
            ' ScreenTurns "2" skips all of the layout above and calls OdrRmkAdd instead.
            If ScreenTurns = "2" Then
                OdrRmkAdd()
            End If
        End If
        If Para2 = "AM" Or Para2 = "DL" Then
        End If
    End Sub
End Class
