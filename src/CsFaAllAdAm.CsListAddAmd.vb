' Prepares a 40-field entry screen when Para2 is "AD". It looks up the key typed in TxtNbr0 in
' Rs1. If no record is found, it clears the fields for a new record, with optional tutorial sample
' data under key A000, and sets NewItem to "Y". If a record is found, it copies its 40 columns
' into Text10 through Text139 and sets NewItem to "N". Fields sit in two columns of 20 label/text
' box pairs, scaled vertically by ScrRate and horizontally by ScrRate2. When ScreenTurns is "1" it
' then sets captions, length limits, widths and length hints; when it is "2" it calls OdrRmkAdd
' instead. Rs1, Para, Para2, ScreenTurns, TutorStatus and CsA000 are only read here, so they must
' be set before the call.
Partial Public Class CsFaAllAdAm
    Inherits Form

    Public Sub CsListAddAmd()

        ControlHide()
        CloseAutoSize()

        ' The key box starts editable on every call; only the tutorial A000 branch below disables
        ' it again.
        Text10.Enabled = True

        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

        End If

        If Para2 = "AD" Then
            ' Seeks the typed key; an EOF position afterwards is taken to mean no stored record
            ' has this key, which selects the new-record branch.
            Rs1.Seek(TxtNbr0.Text)
            If Rs1.EOF = True Then '這是新貨號
                ' NewItem keeps which path was taken: "Y" here and "N" in the existing-record
                ' branch.
                NewItem = "Y"
                '以下設定LblExp0標籤欄位
                LblExp0.Visible = True
                LblExp0.Top = 0
                ' Banner geometry for a new record: the top row, offset 100 units and 8000 wide.
                ' For example, ScrRate2 = 1 gives Left = Me.Left + 100 and Width = 8000.
                LblExp0.Left = Me.Left + ScrRate2 * 100
                LblExp0.Width = ScrRate2 * 8000
                LblExp0.Height = ScrRate * 300
                If Para2 = "DL" Then '若是刪除紀錄
                    Cmd20.Text = "或點此按鈕刪除"
                Else
                    Cmd20.Text = "或點此按鈕存檔"
                End If

                ' The CSA000ADD entry point shows a banner about default document header data;
                ' every other Para gets the generic new-record banner.
                If Para = "CSA000ADD" Then
                    LblExp0.Text = "這是系統內定報價,P/I,INVOICE, PACKING 的的表頭資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                Else
                    LblExp0.Text = "這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!"
                End If

                ' Runs 0 To 39*1, so 40 pairs. Names are built by concatenation: index 1 gives
                ' "Label11"/"Text11" and index 10 gives "Label110"/"Text110", so Text110 is the
                ' eleventh box. Every Label10..Label139 and Text10..Text139 must exist directly in
                ' Me.Controls, or the lookup returns Nothing and the property set fails.
                For fi As Integer = 0 To 39 * 1
                    ' Indexes 0-19 form the left column. Row top = ScrRate*400 for the title band
                    ' plus ScrRate*300 per row; for example, ScrRate 1 and fi 3 give 400 + 900 =
                    ' 1300.
                    If fi <= 19 Then
                        Me.Controls("Label1" & fi).Visible = True
                        Me.Controls("Label1" & fi).Top = ScrRate * 400 + ScrRate * 300 * fi
                        Me.Controls("Label1" & fi).Left = Me.Left
                        Me.Controls("Label1" & fi).Width = ScrRate2 * 800
                        Me.Controls("Label1" & fi).Height = ScrRate * 300
                        Me.Controls("Text1" & fi).Visible = True
                        Me.Controls("Text1" & fi).Top = ScrRate * 400 + ScrRate * 300 * fi '400是大標題 300是單行列長度 (1是大標題)
                        ' The label's Left already equals Me.Left, so the box starts at 2*Me.Left
                        ' + 800*ScrRate2. For example, Me.Left 0 and ScrRate2 1 give 800.
                        Me.Controls("Text1" & fi).Left = Me.Left + Controls("Label1" & fi).Left + Me.Controls("Label1" & fi).Width
                        Me.Controls("Text1" & fi).Width = ScrRate2 * 3000
                        Me.Controls("Text1" & fi).Height = ScrRate * 300
                        ' Blanks each box for the new record; the tutorial prefill below writes
                        ' after this loop, so its values are kept.
                        Me.Controls("Text1" & fi).Text = ""
                    Else
                        Me.Controls("Label1" & fi).Visible = True
                        ' Using fi - 20 restarts the row count, so index 20 lines up with index 0.
                        ' For example, fi 25 with ScrRate 1 gives Top = 400 + 1500 = 1900.
                        Me.Controls("Label1" & fi).Top = ScrRate * 400 + ScrRate * 300 * (fi - 20)
                        ' The right-column labels start 4800 scaled units right of Me.Left, and
                        ' each box follows its label as in the left column.
                        Me.Controls("Label1" & fi).Left = Me.Left + ScrRate2 * 4800
                        Me.Controls("Label1" & fi).Width = ScrRate2 * 800
                        Me.Controls("Label1" & fi).Height = ScrRate * 300
                        Me.Controls("Text1" & fi).Visible = True
                        Me.Controls("Text1" & fi).Top = Me.Controls("Label1" & fi).Top
                        Me.Controls("Text1" & fi).Left = Me.Left + Controls("Label1" & fi).Left + Me.Controls("Label1" & fi).Width
                        Me.Controls("Text1" & fi).Width = ScrRate2 * 3000
                        Me.Controls("Text1" & fi).Height = ScrRate * 300
                        Me.Controls("Text1" & fi).Text = ""
                    End If
                Next

                ' For CSLIST, ExpBrarorexA.HelpCode is set to "CSLISTADD". The help button below
                ' appears only when HelpCode also reads "CSLISTADD" and Para is "CSLIST".
                If Para = "CSLIST" Then ExpBrarorexA.HelpCode = "CSLISTADD"

                If Para = "CSLIST" And HelpCode = "CSLISTADD" Then
                    CmdHelp.Visible = True
                    CmdHelp.Top = ScrRate * 100
                    CmdHelp.Left = Text22.Left
                    CmdHelp.Height = ScrRate * 400
                    ' 9600/6*2 is one third of the 9600-unit span, so ScrRate2 = 1 gives a width
                    ' of 3200. The button's Left is taken from Text22, the third box of the right
                    ' column.
                    CmdHelp.Width = ScrRate2 * 9600 / 6 * 2
                    CmdHelp.Text = "您可以點此按鈕看操作說明"
                End If

                ' Prefills a sample company under key A000 only in tutorial mode ("Y" or "X"),
                ' with CsA000 "N" and Para "CSLIST". Every other case copies the trimmed lookup
                ' key into Text10, so the key box shows the searched key without surrounding
                ' spaces.
                If TutorStatus = "Y" Or TutorStatus = "X" Then '新增資料時
                    If CsA000 = "N" And Para = "CSLIST" Then '企業資料還沒建立A000時
                        Text10.Text = "A000"
                        Text11.Text = "SAMPLE TRADING INC."
                        Text12.Text = ""
                        Text13.Text = "1st fl., No. 1, Section 1,"
                        Text14.Text = "Sample Road"
                        Text15.Text = "Taipei, Taiwan R.O.C."
                        Text16.Text = ""
                        Text17.Text = "886-2-5550100"
                        Text18.Text = ""
                        Text19.Text = "886-2-5550199"
                        Text110.Text = ""
                        Text111.Text = "sales@company.example"
                        Text112.Text = ""
                        Text113.Text = "ROC"
                        Text114.Text = ""
                        ' Locks the key so A000 cannot be changed while the sample is shown. Only
                        ' Text10 to Text114 are filled; the remaining boxes stay blank from the
                        ' layout loop.
                        Text10.Enabled = False
                        LblcsA01.Visible = True
                        ' Places the hint just below Text119, the last box of the left column,
                        ' using the Top set by the layout loop above.
                        LblcsA01.Top = Text119.Top + Text119.Height
                        LblcsA01.Left = Text119.Left
                        LblcsA01.Text = "↑操作提示：1.請依以上資料格式改為您的公司，以設定列印報表時的英文表頭。(代號為A000)" & vbCrLf &
                            "2.填好後按PAGEDOWN存檔，若您不修改就會按照預設值存入檔案。"
                        ' Focus goes to the full-name box because the key is locked. When
                        ' ScreenTurns is "1", the Text10.Focus() call at the end of that block
                        ' runs after this one.
                        Text11.Focus()
                    Else
                        Text10.Enabled = True
                        Text10.Text = Trim(TxtNbr0.Text)
                    End If
                Else
                    Text10.Enabled = True
                    Text10.Text = Trim(TxtNbr0.Text)
                End If
            Else '這是舊貨號
                NewItem = "N"
                LblExp0.Visible = True
                LblExp0.Top = 0
                ' The banner for an existing record starts further right (1000) and spans 9600
                ' scaled units.
                LblExp0.Left = Me.Left + ScrRate2 * 1000
                LblExp0.Width = ScrRate2 * 9600
                LblExp0.Height = ScrRate * 300
                LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
                ' Maps columns in order to Text10..Text139, from index 0 (SNME) to index 39
                ' (OPERCCEL). This branch does not clear the boxes, but all 40 are overwritten, so
                ' nothing from an earlier record remains.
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
                ' FRT and PRFT show an empty box when the stored value equals 0. For example, FRT
                ' 12.5 shows "12.5" and FRT 0 shows "".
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
            ' Uses the same two-column geometry as the new-record loop but does not clear Text, so
            ' loaded or prefilled values survive. This is the only place the boxes are positioned
            ' for an existing record, since the first loop runs only for new ones.
            If ScreenTurns = "1" Then
                For fj As Integer = 0 To 39 * 1
                    If fj <= 19 Then
                        Me.Controls("Label1" & fj).Visible = True
                        Me.Controls("Label1" & fj).Top = ScrRate * 400 + ScrRate * 300 * fj
                        Me.Controls("Label1" & fj).Left = Me.Left
                        Me.Controls("Label1" & fj).Width = ScrRate2 * 800
                        Me.Controls("Label1" & fj).Height = ScrRate * 300
                        Me.Controls("Text1" & fj).Visible = True
                        Me.Controls("Text1" & fj).Top = ScrRate * 400 + ScrRate * 300 * fj '400是大標題 300是單行列長度 (1是大標題)
                        Me.Controls("Text1" & fj).Left = Me.Left + Controls("Label1" & fj).Left + Me.Controls("Label1" & fj).Width
                        Me.Controls("Text1" & fj).Width = ScrRate2 * 3000
                        Me.Controls("Text1" & fj).Height = ScrRate * 300
                    Else
                        Me.Controls("Label1" & fj).Visible = True
                        Me.Controls("Label1" & fj).Top = ScrRate * 400 + ScrRate * 300 * (fj - 20)
                        Me.Controls("Label1" & fj).Left = Me.Left + ScrRate2 * 4800
                        Me.Controls("Label1" & fj).Width = ScrRate2 * 800
                        Me.Controls("Label1" & fj).Height = ScrRate * 300
                        Me.Controls("Text1" & fj).Visible = True
                        Me.Controls("Text1" & fj).Top = Me.Controls("Label1" & fj).Top
                        Me.Controls("Text1" & fj).Left = Me.Left + Controls("Label1" & fj).Left + Me.Controls("Label1" & fj).Width
                        Me.Controls("Text1" & fj).Width = ScrRate2 * 3000
                        Me.Controls("Text1" & fj).Height = ScrRate * 300
                    End If
                Next

                ' Captions follow the column order loaded above, from the short name at Label10 to
                ' the third sales contact's mobile at Label139.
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
                ' MaxLength limits only what the user types; text already placed by the record
                ' load or the prefill is not cut to these lengths. The limits match the hint texts
                ' set in Label170..Label1109.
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
                ' These per-box widths replace the uniform 3000 from the layout loop. They must be
                ' set before the hint loop, which uses each box's width to place its hint.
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

                ' Runs 70 To 39*2+31, i.e. 70 To 109, and hint fl belongs to pair fl-70, so
                ' Label170 sits beside Text10 and Label1100 beside Text130. Left-column hints (fl
                ' <= 89) stretch to 4800*ScrRate2 and right-column hints to 9600*ScrRate2. With
                ' ScrRate2 1 and Me.Left 0, Label170 gets Left 0+800+1800 = 2600 and Width 2200.
                For fl As Integer = 70 To 39 * 2 + 31
                    If fl <= 89 Then
                        Me.Controls("Label1" & fl).Visible = True
                        Me.Controls("Label1" & fl).Top = Me.Controls("Label1" & fl - 70).Top
                        Me.Controls("Label1" & fl).Left = Me.Left + Me.Controls("Label1" & fl - 70).Left + Me.Controls("Label1" & fl - 70).Width + Me.Controls("Text1" & fl - 70).Width
                        Me.Controls("Label1" & fl).Width = ScrRate2 * 4800 - Me.Controls("Label1" & fl).Left
                        Me.Controls("Label1" & fl).Height = ScrRate * 300
                    Else
                        Me.Controls("Label1" & fl).Visible = True
                        Me.Controls("Label1" & fl).Top = Me.Controls("Label1" & fl - 70).Top
                        ' Worked example: Label190 pairs with Label120 at 4800, width 800, and
                        ' Text120 at 3000 wide. That gives Left 8600 and Width 9600 - 8600 = 1000.
                        Me.Controls("Label1" & fl).Left = Me.Left + Me.Controls("Label1" & fl - 70).Left + Me.Controls("Label1" & fl - 70).Width + Me.Controls("Text1" & fl - 70).Width
                        Me.Controls("Label1" & fl).Width = ScrRate2 * 9600 - Me.Controls("Label1" & fl).Left
                        Me.Controls("Label1" & fl).Height = ScrRate * 300
                    End If
                Next

                ' Each hint repeats the MaxLength set above for its partner box, e.g. Label170 for
                ' Text10's 14 and Label185 for Text115's 7.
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
                ' Under this layout, focus ends on the key box for both new and existing records,
                ' since this call comes after any earlier Focus call.
                Text10.Focus()
            End If

            ' With ScreenTurns "2", layout is handed to OdrRmkAdd. The "1" block above does not
            ' run for that value, so its captions, limits, widths and hints are not applied here.
            If ScreenTurns = "2" Then OdrRmkAdd()

        End If

        If Para2 = "AM" Or Para2 = "DL" Then



        End If
    End Sub
End Class
