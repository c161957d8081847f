' Opens the order and quotation status tables as ADO recordsets and builds the item-number entry
' screen of the export form, where the user types up to four kinds of number to look up an item.
' Each table opener stores the last ITMREC value as the record count and leaves its recordset
' indexed by NBRCSTM for searches by number. The screen builder shows running totals and the
' numbers of the last row of Rs1, then lays out the four number boxes. In tutorial mode it also
' fills the first box and starts a timer. The two return buttons either close the form and show
' EXPALL, or switch to amend mode and redisplay the item screen.
Imports System.Drawing
Imports System.Math
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Vs
Imports PELNEREX.ExpTableStru

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Summary labels placed by LOdrQtNbrAdd. Labels 1101, 1102 and 1107 show total amount, volume
    ''' and weight on one row. Label 1100 is a caption. Labels 1103 to 1106 show the four numbers of
    ''' the last record of Rs1.
    ''' </summary>
    Friend WithEvents Label1107 As System.Windows.Forms.Label
    Friend WithEvents Label1106 As System.Windows.Forms.Label
    Friend WithEvents Label1105 As System.Windows.Forms.Label
    Friend WithEvents Label1104 As System.Windows.Forms.Label
    Friend WithEvents Label1103 As System.Windows.Forms.Label
    Friend WithEvents Label1102 As System.Windows.Forms.Label
    Friend WithEvents Label1101 As System.Windows.Forms.Label
    Friend WithEvents Label1100 As System.Windows.Forms.Label

    ''' <summary>
    ''' Screen-step marker for this form; LOdrQtNbrAdd sets it to "1" when the number-entry screen
    ''' is shown.
    ''' </summary>
    Dim ScreenTurns As String

    ''' <summary>
    ''' Opens the ODSTATU table and sets TRecOdst to the ITMREC of its last row, or 0 when the table
    ''' is empty. It then leaves the recordset ordered by NBRCSTM for lookups by number, client and
    ''' date.
    ''' </summary>
    Sub CallOdstatuFile()                                                                        '後, 客戶訂單主檔案
        ' Any GoVer other than LOCAL or AZURE opens its own Jet 4.0 connection to ODSTATU.MDB
        ' under OperDir, using the PSWD password. The two named versions reuse the shared TempConn
        ' instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdstatu()
            ConnOdst = New ADODB.Connection
            RsOdst = New ADODB.Recordset
            ' The trailing semicolon ends the Data Source part, so the password clause can be
            ' appended directly when the connection string is built.
            MdbOdst = OperDir & "ODSTATU.MDB;"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsOdst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlOdst = "ODSTATU"
            ' The table is opened by name with adCmdTableDirect rather than through a query, with
            ' a client cursor and optimistic locking.
            RsOdst.Open(SqlOdst, ConnOdst, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)                '開啟資料庫
            RsOpOdst = "Y"
        Else
            TempMdb = OperDir & "ODSTATU.MDB"
            TempsqlStr = "ODSTATU"
            Me.Text = "系統開擋案 7"
            ' AdoOdstatu runs here only when Dir finds no file at the database path, whereas the
            ' first branch calls it every time.
            If Trim(Dir(TempMdb, vbNormal)) = "" Then
                AdoOdstatu()
            End If
            ' The connection check comes before the open because this recordset uses the shared
            ' TempConn rather than a connection of its own.
            CheckDbConnecting()               '測試資料庫是否連線中
            RsOdst = New Recordset
            RsOdst.CursorLocation = CursorLocationEnum.adUseClient
            RsOdst.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOpOdst = "Y"
        End If
        RsOdst.Requery()
        ' Ordering by ITMREC makes MoveLast land on the highest item number, which is then taken
        ' as the record count.
        RsOdst.Index = "ITMREC"                       '欄位的索引順序為文件順序 
        ' Error 3021 is the ADO no-current-record error that MoveLast raises on an empty table;
        ' jumping to L0 turns that case into a count of 0.
        On Error GoTo L0
        RsOdst.MoveLast()                                                                                '記錄指標移到最後一筆
L0:
        ' Example: with rows whose ITMREC runs from 1 to 12, MoveLast succeeds and TRecOdst
        ' becomes 12; with no rows, error 3021 makes it 0.
        If Err.Number = 3021 Then                                           '3021
            TRecOdst = 0
        Else
            TRecOdst = RsOdst.Fields("ITMREC").Value                                                  '記錄指標看目前有幾筆記錄
        End If
        ' The second requery and index switch make NBRCSTM the active order. NowIndex, IndexField
        ' and IndexName are set to match it so later searches use the same index.
        RsOdst.Requery()
        RsOdst.Index = "NBRCSTM"           '欄位的索引順序為文件順序    
        NowIndex = "編號-客戶-日期"                                    '使用中的索引標題
        IndexField = "NBR"                                           '索引欄位
        IndexName = "NBRCSTM"             '索引名稱    
    End Sub
    ''' <summary>
    ''' Same sequence as CallOdstatuFile, applied to QTSTATU.MDB and filling RsQtst, RsOpQtst and
    ''' TRecQtst. An empty table again yields TRecQtst = 0 through error 3021.
    ''' </summary>
    Sub CallQtstatuFile()                                                            '客戶報價檔
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoQtstatu()
            ConnQtst = New ADODB.Connection
            RsQtst = New ADODB.Recordset
            MdbQtst = OperDir & "QTSTATU.MDB;"
            ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbQtst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsQtst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlQtst = "QTSTATU"
            RsQtst.Open(SqlQtst, ConnQtst, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)    '開啟資料庫
            RsOpQtst = "Y"
        Else
            TempMdb = OperDir & "QTSTATU.MDB"
            TempsqlStr = "QTSTATU"
            Me.Text = "系統開擋案 6"
            If Trim(Dir(TempMdb, vbNormal)) = "" Then
                AdoQtstatu()
            End If
            CheckDbConnecting()               '測試資料庫是否連線中
            RsQtst = New Recordset
            RsQtst.CursorLocation = CursorLocationEnum.adUseClient
            RsQtst.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOpQtst = "Y"
        End If
        RsQtst.Requery()
        RsQtst.Index = "ITMREC"                                                                     '欄位的索引順序為文件順序 
        On Error GoTo L0
        RsQtst.MoveLast()                                                                                       '記錄指標移到最後一筆
L0:
        If Err.Number = 3021 Then                                                  '3021
            TRecQtst = 0
        Else
            TRecQtst = RsQtst.Fields("ITMREC").Value                                                  '記錄指標看目前有幾筆記錄
        End If
        RsQtst.Requery()
        RsQtst.Index = "NBRCSTM"                                                                    '欄位的索引順序為文件順序    
        NowIndex = "編號-客戶-日期"                                                                    '使用中的索引標題
        IndexField = "NBR"                                                                                 '索引欄位
        IndexName = "NBRCSTM"                                                       '索引名稱    
    End Sub
    ''' <summary>
    ''' Builds the number-entry screen. It hides all controls, then places the explanation lines,
    ''' totals, last-entered numbers, four number boxes and buttons. Vertical positions are scaled
    ''' by ScrRate and horizontal ones by ScrRate2.
    ''' </summary>
    Sub LOdrQtNbrAdd()
        ControlHide()            '隱藏所有控制項
        ChkToDes.Checked = False
        ' Stacks LblExp0 to LblExp3 300 units apart; with ScrRate = 1 their tops are 100, 400, 700
        ' and 1000.
        For J As Integer = 0 To 3
            Me.Controls("LblExp" & J).Visible = True
            Me.Controls("LblExp" & J).Top = ScrRate * 100 + ScrRate * 300 * J
            Me.Controls("LblExp" & J).Left = ScrRate2 * 500
            Me.Controls("LblExp" & J).Height = ScrRate * 300
            Me.Controls("LblExp" & J).Width = ScrRate2 * 8500
        Next J
        LblExp0.Text = "1. 你可用下列四種編號來尋找你所需要的資料, 你可指輸入其中一種, 也可輸入"
        LblExp1.Text = "   兩種獲全部, 客戶編號有輸入時, 只與原廠編號合起來判定有無 !!"
        LblExp2.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄都空白 按 PAGEDOWN 鍵 !!"
        LblExp3.Text = " "
        Label1101.Visible = True
        ' The totals row sits one line below LblExp3. The last-entered numbers row sits 900 below
        ' the totals row, leaving room for the Label1100 caption at 600.
        Label1101.Top = LblExp3.Top + ScrRate * 300
        Label1101.Left = ScrRate2 * 500
        Label1101.Height = ScrRate * 300
        Label1101.Width = ScrRate2 * 2700
        Label1102.Visible = True
        Label1102.Top = LblExp3.Top + ScrRate * 300
        Label1102.Left = ScrRate2 * 3200
        Label1102.Height = ScrRate * 300
        Label1102.Width = ScrRate2 * 2700
        Label1107.Visible = True
        Label1107.Top = LblExp3.Top + ScrRate * 300
        Label1107.Left = ScrRate2 * 5900
        Label1107.Height = ScrRate * 300
        Label1107.Width = ScrRate2 * 2700
        Label1100.Visible = True
        Label1100.Top = Label1101.Top + ScrRate * 600
        Label1100.Left = ScrRate2 * 4000
        Label1100.Height = ScrRate * 300
        Label1100.Width = ScrRate2 * 3000
        Label1100.Text = "最後輸入的資料編號"
        Label1103.Visible = True
        Label1103.Top = Label1101.Top + ScrRate * 900
        Label1103.Left = ScrRate2 * 500
        Label1103.Height = ScrRate * 300
        Label1103.Width = ScrRate2 * 2150
        Label1104.Visible = True
        Label1104.Top = Label1101.Top + ScrRate * 900
        Label1104.Left = ScrRate2 * 2650
        Label1104.Height = ScrRate * 300
        Label1104.Width = ScrRate2 * 2150
        Label1105.Visible = True
        Label1105.Top = Label1101.Top + ScrRate * 900
        Label1105.Left = ScrRate2 * 4800
        Label1105.Height = ScrRate * 300
        Label1105.Width = ScrRate2 * 2150
        Label1106.Visible = True
        Label1106.Top = Label1101.Top + ScrRate * 900
        Label1106.Left = ScrRate2 * 6950
        Label1106.Height = ScrRate * 300
        Label1106.Width = ScrRate2 * 2150
        Label1101.Text = "目前總金額: " & MQDLR & Format(MAMT, "##,###,##0.00")
        ' When FRTCAC is "2", MMM is labelled in cubic metres; any other value labels the same
        ' figure in cubic feet, without converting the number.
        If FRTCAC = "2" Then
            Label1102.Text = "目前總材積:  " & Format(MMM, "###,##0.000") & " CBM"
        Else
            Label1102.Text = "目前總材積:  " & Format(MMM, "###,##0.000") & " CFT"
        End If
        Label1107.Text = "總重量:  " & Format(MMTGW, "###,##0.00") & " KGS"
        ' Rs1 is requeried and reindexed by ITMREC so that MoveLast reaches the most recently
        ' numbered item. An empty Rs1 shows only the field captions.
        If Rs1.RecordCount > 0 Then             '檢測檔案中有無記錄存在
            Rs1.Requery()
            Rs1.Index = "ITMREC"              '本程是用 ITMREC 來尋找, 故指定此為 INDEX (欄號索引順序表也是順序排列)
            Rs1.MoveLast()                           '記錄指標指向最後一筆 
            Label1103.Text = "原廠: " & Rs1.Fields("NBR").Value
            Label1104.Text = "公司: " & Rs1.Fields("OURNBR").Value
            Label1105.Text = "客戶: " & Rs1.Fields("PINBR").Value
            Label1106.Text = "工廠: " & Rs1.Fields("FCTYNBR").Value
        Else
            Label1103.Text = "原廠: "
            Label1104.Text = "公司: "
            Label1105.Text = "客戶: "
            Label1106.Text = "工廠: "
        End If
        ScreenTurns = "1"
        ' The number boxes start at 4000 scaled units and step down 300 per row. Each box shares
        ' its label's top, but its left edge is a third of the form width plus 50, not scaled by
        ' ScrRate2.
        For J As Integer = 0 To 3
            Me.Controls("LblNbr" & J).Visible = True
            Me.Controls("LblNbr" & J).AutoSize = True
            Me.Controls("LblNbr" & J).Top = ScrRate * 4000 + ScrRate * J * 300
            Me.Controls("LblNbr" & J).Left = ScrRate2 * 1300
            Me.Controls("LblNbr" & J).Height = ScrRate * 300
            Me.Controls("LblNbr" & J).Width = ScrRate2 * 3000
            Me.Controls("TxtNbr" & J).Visible = True
            Me.Controls("TxtNbr" & J).Top = Me.Controls("LblNbr" & J).Top
            Me.Controls("TxtNbr" & J).Left = Me.Width / 3 + 50
            Me.Controls("TxtNbr" & J).Height = ScrRate * 300
            Me.Controls("TxtNbr" & J).Width = ScrRate2 * 3000
            Me.Controls("TxtNbr" & J).Text = ""
            ' Every number box is capped at 22 characters.
            TxtNbr0.MaxLength = 22     '最大文字為 22 字
            TxtNbr1.MaxLength = 22
            TxtNbr2.MaxLength = 22
            TxtNbr3.MaxLength = 22
        Next J
        LblNbr0.Text = "如以原廠編號來找, 請於此輸入"
        LblNbr1.Text = "如以公司編號來找, 請於此輸入"
        LblNbr2.Text = "如以客戶編號來找, 請於此輸入"
        LblNbr3.Text = "如以工廠編號來找, 請於此輸入"
        ' Insert mode is kept as it is; any other mode becomes add mode.
        If OperMode <> "IN" Then
            OperMode = "AD"
        End If
        ' During the tutorial, the return button stays hidden until PiQtItemTrn reaches 4.
        If TutorStatus = "Y" And PiQtItemTrn < 4 Then                                                        '教學模式時不可以執行新增
            CmdReturn0.Visible = False
        Else
            CmdReturn0.Visible = True
        End If
        CmdReturn0.Top = ScrRate * 100
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "回主畫面"
        Cmd115.Visible = True
        Cmd115.Top = LblNbr0.Top + ScrRate * 800
        Cmd115.Left = ScrRate2 * 7500
        Cmd115.Height = ScrRate * 400
        Cmd115.Width = ScrRate2 * 2000
        Cmd115.ForeColor = Color.Red
        Cmd115.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Cmd115.Text = "或點此進下一畫面"
        HelpCode = "LodrQtNbrAdd"
        CmdHelp.Visible = True
        CmdHelp.ForeColor = Color.Red
        CmdHelp.BackColor = Color.Yellow
        CmdHelp.Top = LblNbr3.Top + LblNbr3.Height + ScrRate * 300
        CmdHelp.Left = ScrRate2 * 50
        CmdHelp.Height = ScrRate * 400
        CmdHelp.Width = ScrRate2 * 9400
        CmdHelp.Text = "您可以點此按鈕看教學影片 # 2 [3分10秒處] 或 影片 # 5 [3分37秒處]. 看完將網頁縮小, 後面就不用重下載就可看 !"
        ' CmdReturn1 appears only while an order or quotation is being amended; its handler
        ' switches back to amend mode.
        If Para = "ODAM" Or Para = "QTAM" Then                   '修訂時不可以回頭執行工廠編號
            CmdReturn1.Visible = True
            CmdReturn1.Top = LblNbr0.Top
            CmdReturn1.Left = ScrRate2 * 7500
            CmdReturn1.Height = ScrRate * 500
            CmdReturn1.Width = ScrRate2 * 2000
            CmdReturn1.Text = "點此按鈕返回修改模式"
        End If
        ' Tutorial path: for steps up to 3, TutorPiQtItemValue prepares the sample values and
        ' Text10 supplies the number placed in the first box. Later steps leave that box empty.
        If TutorStatus = "Y" Or TutorStatus = "X" Then                                          '系統正作教學, 教導如何輸入資料
            If PiQtItemTrn <= 3 Then
                Call TutorPiQtItemValue()
                TxtNbr0.Text = Trim(Text10.Text)                '放入第一筆(預設) 要輸入的資料
            Else
                TxtNbr0.Text = ""
            End If

            ' LblExp20 is shown below the last-entered numbers. When PiQtItemTrn is 4, the
            ' ControlHide call further down hides it again along with the rest of the screen.
            LblExp20.Visible = True
            LblExp20.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
            LblExp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            LblExp20.Top = Label1103.Top + Label1103.Height + ScrRate * 300
            LblExp20.Left = LblExp0.Left
            LblExp20.Height = ScrRate * 800
            LblExp20.Width = LblExp0.Width
            If PiQtItemTrn <= 3 Then
                LblExp20.Text = "這個畫面是要你輸入一個編號, 系統會去看這個編號是否有建檔, 客戶有沒有報過價, 有那些工廠有生產這個產品!!" & Chr(13) & Chr(13) _
                             & "上面的 [總金額] 總材積] [總重量] 可以供你做整櫃的參考 !! [最後輸入的那筆資料] 可讓你知道目前是輸到那裡了 !" _
                             & Chr(13) & Chr(13) & "我們會一步一步的教您輸入 25 筆資料 ! 看完後請您按鍵盤上的 PageDown 鍵 !!  " & vbCrLf & vbCrLf & _
                             "              現在要輸入的是 " & PiQtItemTrn & " 筆資料"
                ' Only the first two steps start Timer1 at 300 ms. FlashObj names this screen, and
                ' TimerClose "N" marks that the tick is not meant to close the window.
                If PiQtItemTrn <= 2 Then
                    FlashObj = "LodrQtNbrAdd"          '呼叫訂單主檔輸入畫面
                    TimerClose = "N"         '不是要關掉本視窗用
                    TextFlash.Text = "0"
                    Timer1.Enabled = True
                    Timer1.Interval = 300     '設定時間為 0.3 秒
                    Timer1.Start()
                End If
            ElseIf PiQtItemTrn = 4 Then                                                            '寫入 3 筆完了
                ControlHide()
                MsgBox("系統已經為你輸入了 3 筆資料 !! 相信此教學展示會使你很快的瞭解本系統. 請你按 PageDown 鍵 回到主畫面 !!" & vbCrLf & vbCrLf &
                           "只要你有需要, 你是可以無限制的再做一次教學的 !! ")
                Call TutorPiQtItemValue()
            End If
            ' From step 25 on, the tutorial text is replaced by the completion message.
            If PiQtItemTrn >= 25 Then
                LblExp20.Text = "系統已經為你輸入了 25 筆資料 !! 相信此教學展示會使你很快的瞭解本系統. 請你按 PageDown 鍵 回到主畫面 !!" & vbCrLf & vbCrLf & _
                       "只要你有需要, 你是可以無限制的再做一次教學的 !! "
            End If
        Else
            TxtNbr0.Text = ""
        End If
        ' Focus goes to the first number box whichever branch ran.
        TxtNbr0.Focus()
    End Sub

    ''' <summary>
    ''' Closes the recordsets and connection, closes this form and shows EXPALL, but only for the
    ''' Para values tested below. Any other Para makes the click do nothing.
    ''' </summary>
    Private Sub CmdReturn0_Click1(sender As Object, e As EventArgs) Handles CmdReturn0.Click
        AA = sender.ToString                                      '將傳來的內容字串化
        BB = Len(AA)
        If Para = "ODAD" Or Para = "QTAD" Then
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
        ' When amending, the form closes only if TxtR1Show is ODQTRCD, ODAM or QTAM.
        If Para = "ODAM" Or Para = "QTAM" Then
            If TxtR1Show = "ODQTRCD" Then
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
        If Para = "PIR" Or Para = "QTR" Or Para = "PIPKGS" Then                           '完成報價時不執行
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If

    End Sub

    ''' <summary>
    ''' Switches back to amend mode and redisplays the item screen. The first block sets Para2 to
    ''' AM, so the second block cannot also match and LodrQtItemShow runs at most once per click.
    ''' Any Para2 other than AD, IN or PR leaves everything unchanged.
    ''' </summary>
    Private Sub CmdReturn1_Click1(sender As Object, e As EventArgs) Handles CmdReturn1.Click
        If Para2 = "AD" Or Para2 = "IN" Then                                           '完成工廠新增時仍然執行項目
            Para2 = "AM"
            OperMode = "AM"
            Call LodrQtItemShow()
        End If

        If Para2 = "PR" Then
            Para2 = "AM"
            OperMode = "AM"
            Call LodrQtItemShow()          '直接呼叫報數量畫面
        End If
    End Sub

End Class
