' Opens the form for making or editing quotes and P/Is (official invoices), choosing a path from
' the global Para and Cmd0Trn values. A new quote or P/I goes to InputPiQtNoCstm, which lays out
' explanation labels and two entry boxes for the number and customer short name. Edit modes load
' the record file and list it, or close the form when there is nothing to list. In tutorial mode,
' InputPiQtNoCstm fills fixed values and calls DelePI20171117 to remove the previous tutorial
' files and record. Most state is shared through module-level globals such as Para, PIQT, DbsName,
' Rs2 and Conn2, which must be set before the helpers that read them.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "BEGIN" on every load.
    ''' </summary>
    Dim CHK As String
    ''' <summary>
    ''' Set to 6 before each PiQtRcdShow call in the edit branches.
    ''' </summary>
    Dim ShowColum As Double
    ''' <summary>
    ''' Set to "ITM" whenever Cmd0Trn is "1".
    ''' </summary>
    Dim ItmOrCsRec As String

    Private Sub ExpPiQtStm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and goes back to "N"
        ' right after.
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Me.Visible = True
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Top = 0
        Me.Left = 0
        ' Size scales with the screen rates. For example, a ScrRate of 0.1 gives a height of 800.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000
        MTN = "N"
        ' The customer list is loaded only when GoVer is neither "LOCAL" nor "AZURE".
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoCstmList()
        End If
        CHK = "BEGIN"
        If Cmd0Trn = "1" Then
            ' All ten RsOp flags are cleared at the start. DelePI20171117 sets RsOp2 to "Y" while
            ' its recordset is open and back to "N" after closing it.
            RsOp1 = ""
            RsOp2 = ""
            RsOp3 = ""
            RsOp4 = ""
            RsOp5 = ""
            RsOp6 = ""
            RsOp7 = ""
            RsOp8 = ""
            RsOp9 = ""
            RsOp10 = ""
            ItmOrCsRec = "ITM"
            ' QTAD and ODAD both go to the same entry screen. Only PIQT and the caption tell a
            ' quote from a P/I.
            If Para = "QTAD" Then
                PIQT = "QT"
                Me.Text = "製作一份報價單"
                InputPiQtNoCstm()
            End If
            If Para = "ODAD" Then
                PIQT = "PI"
                Me.Text = "製作一份新官票(P/I)"
                InputPiQtNoCstm()
            End If
            ' PIPRC and PIPKGS follow the ODAM path but keep the form's existing caption.
            If Para = "ODAM" Or Para = "PIR" Or Para = "PIPRC" Or Para = "PIPKGS" Then
                PIQT = "PI"
                If Para = "ODAM" Then Me.Text = "官票資料添加, 修改, 刪項, 插項, 印表"
                If Para = "PIR" Then Me.Text = "官票記錄修改 !!!"
                CallPiQtRcdFile()
                ' DontDoNow is cleared before closing, so the next opening of the form does not
                ' exit at once.
                If DontDoNow = "Y" Then
                    CloseRsConn()
                    DontDoNow = ""
                    Me.Close()
                    EXPALL.Show()
                Else
                    ' When Rs2None is "Y", CmdEnd becomes a large message button. Rs2None is reset
                    ' in both branches so it does not carry over to the next call.
                    If Rs2None = "Y" Then
                        Rs2None = ""
                        CmdEnd.Visible = True
                        CmdEnd.Top = ScrRate * 3500
                        CmdEnd.Left = ScrRate2 * 1000
                        CmdEnd.Height = ScrRate * 600
                        CmdEnd.Width = ScrRate2 * 7600
                        CmdEnd.Text = "目前系統中沒有一份 P/I, 無 P/I 可修改 !!! 請點此結束 !!"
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
            ' Quotes follow the same flow as the P/I edit branch. QTPRC sets no caption.
            If Para = "QTAM" Or Para = "QTR" Or Para = "QTPRC" Then
                PIQT = "QT"
                If Para = "QTAM" Then Me.Text = "報價資料添加, 修改, 刪項, 插項, 印表"
                If Para = "QTR" Then Me.Text = "報價記錄修改 !!!"
                CallPiQtRcdFile()
                If DontDoNow = "Y" Then
                    CloseRsConn()
                    DontDoNow = ""
                    Me.Close()
                    EXPALL.Show()
                Else
                    If Rs2None = "Y" Then
                        Rs2None = ""
                        CmdEnd.Visible = True
                        CmdEnd.Top = ScrRate * 3500
                        CmdEnd.Left = ScrRate2 * 1000
                        CmdEnd.Height = ScrRate * 600
                        CmdEnd.Width = ScrRate2 * 7600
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
            ' The print and Excel modes only set captions here.
            If Para = "ODPRNT" Then
                Me.Text = "列印訂單"
                Cmd00.Text = "請點此按鈕選擇要印的訂單 !!"
            End If
            If Para = "ODEXCEL" Then
                Me.Text = "訂單轉成 EXCEL 格式"
                Cmd00.Text = "請點此按鈕選擇要轉成 EXCEL 的訂單 !!"
            End If
        End If
        ' This is tested separately, after the Cmd0Trn "1" block.
        If Cmd0Trn = "2" Then
            CallPircPiFileForCmd0Trn2()
        End If
    End Sub
    Sub InputPiQtNoCstm()
        ControlHide()
        Dim Kj As Double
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
        If Para = "QTAD" Then
            LblExp10.Text = "5. 請於下面輸入您要製作的報價單編號. "
        Else
            LblExp10.Text = "5. 請於下面輸入您要製作的官式發票 (P/I) 編號. "
        End If
        ' Labels 0 to 10 are stacked 300 apart from 100. For example, Kj = 10 gives a top of
        ' ScrRate * 3100. Labels 11 and 12 start from 500, giving tops of ScrRate * 3800 and
        ' ScrRate * 4100.
        For Kj = 0 To 12
            If Kj <= 10 Then
                Me.Controls("LblExp" & Kj).Visible = True
                Me.Controls("LblExp" & Kj).Left = ScrRate2 * 100
                Me.Controls("LblExp" & Kj).Top = ScrRate * 100 + ScrRate * Kj * 300
                Me.Controls("LblExp" & Kj).Height = ScrRate * 300
                Me.Controls("LblExp" & Kj).Width = ScrRate2 * 9400
            End If
            If Kj > 10 Then
                Me.Controls("LblExp" & Kj).Visible = True
                Me.Controls("LblExp" & Kj).Left = ScrRate2 * 500
                Me.Controls("LblExp" & Kj).Top = ScrRate * 500 + ScrRate * Kj * 300
                Me.Controls("LblExp" & Kj).Height = ScrRate * 300
                Me.Controls("LblExp" & Kj).Width = ScrRate2 * 1000
                ' Subtraction binds tighter than &, so Kj = 11 names Text30 and Kj = 12 names
                ' Text31. Each box sits on its label's row, at half the form width.
                Me.Controls("Text3" & Kj - 11).Visible = True
                Me.Controls("Text3" & Kj - 11).Top = Me.Controls("LblExp" & Kj).Top
                Me.Controls("Text3" & Kj - 11).Left = Me.Width / 2
                Me.Controls("Text3" & Kj - 11).Width = ScrRate2 * 3000
            End If
        Next
        If Para = "QTAD" Then
            LblExp11.Text = "請 將 這 張 報 價 單 編 一 個 編 號  :"
        Else
            LblExp11.Text = "請 將 這 張 官 式 發 票 編 一 個 編 號  :"
        End If
        LblExp12.Text = "如 知 道 請 輸 入 該 客 戶 電 腦 簡 名  :"
        ' Both the number and the customer name are limited to 14 characters.
        Text30.MaxLength = 14
        Text31.MaxLength = 14
        CmdEnd.Visible = True
        CmdEnd.ForeColor = Color.Blue
        ' CmdEnd and Cmd010 sit side by side, 600 below Text31, each 4800 wide at lefts 0 and
        ' 4800.
        CmdEnd.Top = Text31.Top + ScrRate * 600
        CmdEnd.Left = ScrRate2 * 0
        CmdEnd.Width = ScrRate2 * 4800
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "如不要做就請點此返回主畫面 !!"
        Cmd010.Visible = True
        Cmd010.ForeColor = Color.Red
        Cmd010.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Cmd010.Top = Text31.Top + ScrRate * 600
        Cmd010.Left = ScrRate2 * 4800
        Cmd010.Width = ScrRate2 * 4800
        Cmd010.Height = ScrRate * 400
        Cmd010.Text = "請按 PageDown 鍵 或點此按紐 !!"
        HelpCode = "InputPiQtNoCstm"
        CmdHelp.Visible = True
        CmdHelp.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
        CmdHelp.BackColor = Color.Yellow
        CmdHelp.ForeColor = Color.Red
        CmdHelp.Top = CmdEnd.Top + CmdEnd.Height + ScrRate * 100
        CmdHelp.Left = LblExp10.Left + ScrRate2 * 100
        CmdHelp.Height = ScrRate * 400
        CmdHelp.Width = ScrRate2 * 9400
        CmdHelp.Text = "您可以點此按鈕看教學影片 # 2 [1分鐘處] 或 影片 # 5 [2分43秒處]. 看完將網頁縮小, 後面就不用重下載就可看 !"
        ' Both "Y" and "X" start tutorial mode, which fixes the inputs, clears the earlier
        ' tutorial data and starts the 300 ms Timer1 with FlashObj naming this screen.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            Text30.Text = "PI20171117"
            Text31.Text = "TEST"
            DbsName = OPIDIR & "PI20171117.MDB"
            ' Dir returns an empty string when the file is missing, so deletion only runs when the
            ' file exists. DelePI20171117 checks this again itself.
            If Trim(Dir(DbsName)) <> "" Then
                DelePI20171117()
            End If
            LblExp20.Visible = True
            LblExp20.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
            LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = CmdHelp.Top
            LblExp20.Left = CmdHelp.Left + CmdHelp.Width + ScrRate2 * 50
            LblExp20.Height = ScrRate * 400
            LblExp20.Width = CmdHelp.Width
            LblExp20.Text = "當您按下 PageDown 鍵 教學模式就開始了 ! 我們在過程中將會一步一步的" & vbCrLf &
                            "輸入 25 筆資料. 請您不要更改資料的內容, 只要幫忙按鍵盤上的 PageDown 鍵 " & vbCrLf &
                            "就好 !!!!在下面的幾個程序中也不要更改資料的內容, 只要幫忙按 PageDown 鍵" & vbCrLf &
                            "就好 ! 謝謝您 ! 看完後請您幫忙按 PageDown 鍵 !! 需要幫助時請按 F1 鍵 !"
            FlashObj = "InputPiQtNoCstm"
            TimerClose = "N"
            TextFlash.Text = "0"
            Timer1.Enabled = True
            Timer1.Interval = 300
            Timer1.Start()
        Else
            ' Outside tutorial mode, both boxes start empty.
            Text30.Text = ""
            Text31.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Deletes both tutorial database files, if present, and then the PIRECORD row whose key
    ''' matches Text30.
    ''' </summary>
    Sub DelePI20171117()
        DbsName = OPIDIR & "PI20171117.MDB"
        If Trim(Dir(DbsName)) <> "" Then
            Kill(DbsName)
        End If
        DbsName = OPKDIR & "1PI20171117.MDB"
        If Trim(Dir(DbsName)) <> "" Then
            Kill(DbsName)
        End If
        AdoPiRcFile()
        AdoPiRcFile()
        Mdb2 = OperDir & "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        ' Mdb2 already ends with ";", which separates Data Source from the password part of the
        ' Jet 4.0 connection string.
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        ' Seek needs an index set first, plus the server-side cursor and table-direct open used
        ' below.
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        ' In tutorial mode, Text30 already holds "PI20171117", so this looks up that number in the
        ' PINUMBER index. EOF after Seek means there was no match and nothing is deleted.
        Rs2.Seek(Trim(Text30.Text))
        If Rs2.EOF = False Then
            Rs2.Delete(AffectEnum.adAffectCurrent)
            Rs2.Update()
        End If
        ' The recordset and connection are both closed before RsOp2 is reset, so the flag is "Y"
        ' only while Rs2 is open.
        Rs2.Close()
        Conn2.Close()
        RsOp2 = "N"
    End Sub
End Class
