' Builds the quotation/P/I screen at load time, choosing the layout from the mode code in
' ProSinMdl01.Para and the entry flag ExpTableStru.Cmd0Trn. A new quotation or P/I goes to
' InputPiQtNoCstm, which shows explanatory labels and two input boxes. In tutorial mode it
' prefills a fixed number and removes earlier files for it through DelePI20171117. Edit modes call
' CallPiQtRcdFile, then branch on ExpTableStru.DontDoNow and Rs2None, which are read right after
' that call. State is shared through module-level members of ProSinMdl01 and ExpTableStru,
' including the Conn2/Rs2 pair and its RsOp2 open flag.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" just before PiQtRcdShow in both edit branches; nothing in this file reads it.
    ''' </summary>
    Private BeginShow As String
    Private CHK As String
    Private TxtR1Show As String
    ''' <summary>
    ''' Set to 6 just before PiQtRcdShow in both edit branches.
    ''' </summary>
    Private ShowColum As Double
    Private ItmOrCsRec As String

    Private Sub ExpPiQtStm2_Load(sender As Object, e As EventArgs)
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and goes back to "N"
        ' before the rest of the load.
        ProSinMdl01.FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        ProSinMdl01.FormBgn = "N"
        Me.ImeMode = ImeMode.Alpha
        Me.Visible = True
        AutoSize = False
        AutoScroll = True
        Top = 0
        Left = 0
        ' Sizes are base units scaled by the screen ratios; with ScrRate = 0.1 the height is 8000
        ' × 0.1 = 800.
        Height = ProSinMdl01.ScrRate * 8000
        Width = ProSinMdl01.ScrRate2 * 10000
        ExpTableStru.MTN = "N"
        ' The customer list is loaded only when GoVer is neither "LOCAL" nor "AZURE".
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            ExpTableStru.AdoCstmList()
        End If
        CHK = "BEGIN"
        ' Only Cmd0Trn "1" runs the mode switch below, and "2" runs CallPircPiFileForCmd0Trn2 at
        ' the end. Any other value leaves just the layout set above.
        If ExpTableStru.Cmd0Trn = "1" Then   'ExpTableStru.Cmd0Trn = "1" 表示從 EXPALL 呼叫
            ' All ten RsOp open flags are cleared before any branch opens a recordset.
            ProSinMdl01.RsOp1 = ""
            ProSinMdl01.RsOp2 = ""
            ProSinMdl01.RsOp3 = ""
            ProSinMdl01.RsOp4 = ""
            ProSinMdl01.RsOp5 = ""
            ProSinMdl01.RsOp6 = ""
            ProSinMdl01.RsOp7 = ""
            ProSinMdl01.RsOp8 = ""
            ProSinMdl01.RsOp9 = ""
            ProSinMdl01.RsOp10 = ""
            ItmOrCsRec = "ITM"

            ' Each mode test is a separate If on Para rather than an ElseIf chain.
            If ProSinMdl01.Para = "QTAD" Then
                ExpTableStru.PIQT = "QT"
                Me.Text = "製作一份報價單"
                InputPiQtNoCstm()
            End If
            If ProSinMdl01.Para = "ODAD" Then
                ExpTableStru.PIQT = "PI"
                Me.Text = "製作一份新官票(P/I)"
                InputPiQtNoCstm()
            End If
            ' PIPRC and PIPKGS set PIQT to "PI" but keep the form's existing title.
            If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "PIR" Or ProSinMdl01.Para = "PIPRC" Or ProSinMdl01.Para = "PIPKGS" Then
                ExpTableStru.PIQT = "PI"
                If ProSinMdl01.Para = "ODAM" Then
                    Me.Text = "官票資料添加, 修改, 刪項, 插項, 印表"
                End If
                If ProSinMdl01.Para = "PIR" Then
                    Me.Text = "官票記錄修改 !!!"
                End If
                CallPiQtRcdFile() 'Call PI/QT RECORD FILE, 表示已建立好 PI/QT 記錄檔, 可繼續往下建立其他檔.

                ' When DontDoNow is "Y", connections are closed and the flag is cleared so the
                ' next entry isn't aborted too. This form then closes and EXPALL is shown again.
                If ExpTableStru.DontDoNow = "Y" Then
                    CloseRsConn()
                    ExpTableStru.DontDoNow = ""
                    Me.Close()
                    EXPALL.Show()
                Else
                    ' Rs2None "Y" turns CmdEnd into a wide message button saying there is nothing
                    ' to edit. The flag is cleared in both branches so it can't carry into a later
                    ' load.
                    If Rs2None = "Y" Then
                        Rs2None = ""
                        CmdEnd.Visible = True
                        CmdEnd.Top = ProSinMdl01.ScrRate * 3500
                        CmdEnd.Left = ProSinMdl01.ScrRate2 * 1000
                        CmdEnd.Height = ProSinMdl01.ScrRate * 600
                        CmdEnd.Width = ProSinMdl01.ScrRate2 * 7600
                        CmdEnd.Text = "目前系統中沒有一份 P/I, 無 P/I 可修改 !!! 請點此結束 !!"
                    Else
                        Rs2None = ""
                        ' The record list is shown with TxtR1Show and Para2 both "ODQTRCD",
                        ' ShowColum 6 and BeginShow "Y", all set before PiQtRcdShow runs.
                        TxtR1Show = "ODQTRCD"
                        Para2 = "ODQTRCD"
                        ShowColum = 6
                        BeginShow = "Y"
                        PiQtRcdShow()
                    End If
                End If
            End If
            ' Same flow as the P/I branch, for quotations; QTPRC keeps the existing title.
            If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTR" Or ProSinMdl01.Para = "QTPRC" Then
                ExpTableStru.PIQT = "QT"
                If ProSinMdl01.Para = "QTAM" Then
                    Me.Text = "報價資料添加, 修改, 刪項, 插項, 印表"
                End If
                If ProSinMdl01.Para = "QTR" Then
                    Me.Text = "報價記錄修改 !!!"
                End If
                CallPiQtRcdFile()

                If ExpTableStru.DontDoNow = "Y" Then
                    CloseRsConn()
                    ExpTableStru.DontDoNow = ""
                    Me.Close()
                    EXPALL.Show()
                Else
                    If Rs2None = "Y" Then
                        Rs2None = ""
                        CmdEnd.Visible = True
                        CmdEnd.Top = ProSinMdl01.ScrRate * 3500
                        CmdEnd.Left = ProSinMdl01.ScrRate2 * 1000
                        CmdEnd.Height = ProSinMdl01.ScrRate * 600
                        CmdEnd.Width = ProSinMdl01.ScrRate2 * 7600
                        CmdEnd.Text = "目前系統中沒有一份 報價單, 無 報價單 可修改 !!! 請點此結束 !!"
                    Else
                        Rs2None = ""
                        TxtR1Show = "ODQTRCD"
                        Para2 = "ODQTRCD"
                        ShowColum = 6
                        BeginShow = "Y"
                        PiQtRcdShow()
                    End If
                End If
            End If

            ' The print and Excel modes only set captions here; PIQT is left as it was.
            If ProSinMdl01.Para = "ODPRNT" Then
                Me.Text = "列印訂單"
                Cmd00.Text = "請點此按鈕選擇要印的訂單 !!"
            End If
            If ProSinMdl01.Para = "ODEXCEL" Then
                Me.Text = "訂單轉成 EXCEL 格式"
                Cmd00.Text = "請點此按鈕選擇要轉成 EXCEL 的訂單 !!"
            End If
        End If  'ExpTableStru.Cmd0Trn = "1" Then   'ExpTableStru.Cmd0Trn = "1" 表示從 EXPALL 呼叫
        If ExpTableStru.Cmd0Trn = "2" Then
            CallPircPiFileForCmd0Trn2()
        End If
    End Sub

    Public Sub InputPiQtNoCstm()
        ControlHide()
        AA = 1
        LblExp0.Text = "1. 這是您往後所接觸最多的程式. 您所需要的報價, P/I, 詢價, 訂單(合同), 都可以利用這個程式來達成."
        LblExp1.Text = "   如您能熟練操作, 必有回報 !! "
        LblExp2.Text = "2. 本系統的特色就是不用建立基本資料庫就可以直接製作報價單及 P/I, 並利用您在打報價或 P/I 時的資訊"
        LblExp3.Text = "   去建立基本資料庫, 客戶檔, 國家檔, 工廠檔, 歷史記錄檔...等.  您不需要一次準備好所有的資訊. 例如"
        LblExp4.Text = "   您可能暫時不知道工廠, 成本, 甚至不知道產品名稱. 一樣可以輸入資訊. 等你查到了再補上. 系統自己會"
        LblExp5.Text = "   判斷能為您建立並整合那些資料. "
        LblExp6.Text = "3. 本系統是一套即時整合的作業系統. 後面的資訊絕大部份都是由報價及官票(P/I)產生. 如有錯誤幾乎都只要"
        LblExp7.Text = "   更改 P/I, 後面的就會自動更正. "
        LblExp8.Text = "4. 本系統每一張報價或 P/I 都是一個獨立的檔案. 就算某一 P/I 的資料損壞, 也不會影響其他 P/I. 不會全面"
        LblExp9.Text = "   當機 !"
        If ProSinMdl01.Para = "QTAD" Then
            LblExp10.Text = "5. 請於下面輸入您要製作的報價單編號. "
        Else
            LblExp10.Text = "5. 請於下面輸入您要製作的官式發票 (P/I) 編號. "
        End If
        ' Rows 0–10 are full-width labels stacked from 100 in steps of 300, so I = 3 gives Top =
        ' ScrRate × (100 + 900). Rows 11 and 12 start from 500 instead: I = 11 gives ScrRate ×
        ' (500 + 3300). Those two rows are narrow labels, each paired with an input box at half
        ' the form width on the same line.
        For I As Double = 0 To 12
            If I <= 10 Then
                Controls("LblExp" & I).Visible = True
                Controls("LblExp" & I).Left = ProSinMdl01.ScrRate2 * 100
                Controls("LblExp" & I).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * I * 300
                Controls("LblExp" & I).Height = ProSinMdl01.ScrRate * 300
                Controls("LblExp" & I).Width = ProSinMdl01.ScrRate2 * 9400
            End If
            If I > 10 Then
                Controls("LblExp" & I).Visible = True
                Controls("LblExp" & I).Left = ProSinMdl01.ScrRate2 * 500
                Controls("LblExp" & I).Top = ProSinMdl01.ScrRate * 500 + ProSinMdl01.ScrRate * I * 300
                Controls("LblExp" & I).Height = ProSinMdl01.ScrRate * 300
                Controls("LblExp" & I).Width = ProSinMdl01.ScrRate2 * 1000

                ' "-" binds tighter than "&", so I - 11 is computed first and names Text30 for I =
                ' 11 and Text31 for I = 12.
                Controls("Text3" & I - 11).Visible = True
                Controls("Text3" & I - 11).Top = Controls("LblExp" & I).Top
                Controls("Text3" & I - 11).Left = Me.Width / 2
                Controls("Text3" & I - 11).Width = ProSinMdl01.ScrRate2 * 3000
            End If
        Next I
        If ProSinMdl01.Para = "QTAD" Then
            LblExp11.Text = "請 將 這 張 報 價 單 編 一 個 編 號  :"
        Else
            LblExp11.Text = "請 將 這 張 官 式 發 票 編 一 個 編 號  :"
        End If
        LblExp12.Text = "如 知 道 請 輸 入 該 客 戶 電 腦 簡 名  :"

        ' Both the document number and the customer short name accept at most 14 characters.
        Text30.MaxLength = 14
        Text31.MaxLength = 14
        CmdEnd.Visible = True
        CmdEnd.ForeColor = Color.Blue
        ' CmdEnd and Cmd010 sit side by side 600 below Text31. Each is 4800 wide, at Left 0 and
        ' 4800.
        CmdEnd.Top = Text31.Top + ProSinMdl01.ScrRate * 600
        CmdEnd.Left = ProSinMdl01.ScrRate2 * 0
        CmdEnd.Width = ProSinMdl01.ScrRate2 * 4800
        CmdEnd.Height = ProSinMdl01.ScrRate * 400
        CmdEnd.Text = "如不要做就請點此返回主畫面 !!"

        Cmd010.Visible = True
        Cmd010.ForeColor = Color.Red
        Cmd010.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        Cmd010.Top = Text31.Top + ProSinMdl01.ScrRate * 600
        Cmd010.Left = ProSinMdl01.ScrRate2 * 4800
        Cmd010.Width = ProSinMdl01.ScrRate2 * 4800
        Cmd010.Height = ProSinMdl01.ScrRate * 400
        Cmd010.Text = "請按 PageDown 鍵 或點此按紐 !!"

        ' HelpCode is set to this method's name, so help requests from this screen use that key.
        ExpBrarorexA.HelpCode = "InputPiQtNoCstm"

        CmdHelp.Visible = True
        CmdHelp.Font = New Font("標楷體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdHelp.BackColor = Color.Yellow
        CmdHelp.ForeColor = Color.Red
        ' CmdHelp goes 100 below CmdEnd's bottom edge and takes LblExp10's width.
        CmdHelp.Top = CmdEnd.Top + CmdEnd.Height + ProSinMdl01.ScrRate * 100
        CmdHelp.Left = LblExp10.Left + ProSinMdl01.ScrRate2 * 100
        CmdHelp.Height = ProSinMdl01.ScrRate * 400
        CmdHelp.Width = LblExp10.Width
        CmdHelp.Text = "您可以點此按鈕看操作說明"
        ' In tutorial mode (status "Y" or "X") the boxes are prefilled with a fixed number and
        ' "TEST". Any existing file for that number is removed so the walkthrough starts from
        ' scratch.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Text30.Text = "PI20171117"
            Text31.Text = "TEST"
            ExpTableStru.DbsName = OPIDIR & "PI20171117" & ".MDB"
            ' Dir returns an empty string when the file is absent, so the delete runs only for an
            ' existing file.
            If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) <> "" Then
                DelePI20171117()
            End If
            LblExp20.Visible = True
            LblExp20.Font = New Font("標楷體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = CmdHelp.Top
            LblExp20.Left = CmdHelp.Left + CmdHelp.Width + ProSinMdl01.ScrRate2 * 50
            LblExp20.Height = ProSinMdl01.ScrRate * 400
            LblExp20.Width = CmdHelp.Width
            LblExp20.Text = "當您按下 PageDown 鍵 教學模式就開始了 ! 我們在過程中將會一步一步的" & Chr(13) & Chr(10) &
                            "輸入 25 筆資料. 請您不要更改資料的內容, 只要幫忙按鍵盤上的 PageDown 鍵 " & Chr(13) & Chr(10) &
                            "就好 !!!!在下面的幾個程序中也不要更改資料的內容, 只要幫忙按 PageDown 鍵" & Chr(13) & Chr(10) &
                            "就好 ! 謝謝您 ! 看完後請您幫忙按 PageDown 鍵 !! 需要幫助時請按 F1 鍵 !"
            ' A 300 ms timer is started with FlashObj naming this screen and the TextFlash counter
            ' at "0".
            ExpBrarorexA.FlashObj = "InputPiQtNoCstm"
            ExpBrarorexA.TimerClose = "N"
            TextFlash.Text = "0"
            Timer1.Enabled = True
            Timer1.Interval = 300
            Timer1.Start()
        Else
            ' Outside tutorial mode both boxes start empty.
            Text30.Text = ""
            Text31.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Removes the tutorial P/I number's traces: its file in OPIDIR, its "1"-prefixed file in
    ''' OPKDIR, and the first PIRECORD row whose PINUMBER matches Text30. The row lookup reads
    ''' Text30, so Text30 must already hold that number; InputPiQtNoCstm sets it before calling.
    ''' </summary>
    Public Sub DelePI20171117()  'Delete PI20171117
        '=================================================================
        ExpTableStru.DbsName = OPIDIR & "PI20171117" & ".MDB"
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) <> "" Then
            Kill(ExpTableStru.DbsName)
        End If
        '=================================================================
        ExpTableStru.DbsName = OPKDIR & "1PI20171117" & ".MDB"
        If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) <> "" Then
            Kill(ExpTableStru.DbsName)
        End If
        ExpTableStru.AdoPiRcFile()
        '=================================================================
        ExpTableStru.AdoPiRcFile()
        ' Mdb2 ends with ";", which closes the Data Source part before the password part of the
        ' connection string.
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
        ProSinMdl01.Conn2 = New ConnectionClass
        ProSinMdl01.Rs2 = New RecordsetClass
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb2 & " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' Index and Seek in ADO need a server-side cursor and a table opened with
        ' adCmdTableDirect. That is why this recordset is opened this way rather than with a SQL
        ' query.
        ProSinMdl01.Rs2.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' RsOp2 is "Y" while Rs2 is open and goes back to "N" once both objects are closed below.
        ProSinMdl01.RsOp2 = "Y"
        '=================================================================
        ProSinMdl01.Rs2.Seek(Trim(Text30.Text), SeekEnum.adSeekFirstEQ)
        ' After a Seek, EOF means no row matched. Otherwise only the first matching row is
        ' deleted.
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.Rs2.Delete()
            ProSinMdl01.Rs2.Update()
        End If
        ProSinMdl01.Rs2.Close()
        ProSinMdl01.Conn2.Close()
        ProSinMdl01.RsOp2 = "N"
    End Sub

End Class
