' Drives the opening screens of a guided walkthrough for making quotations (QT) and P/I documents,
' sizing the form and its controls from the shared ScrRate and ScrRate2 scale factors. On load it
' shows an introduction page when ReportTurn is 0 or GoToTutor is "DIRECT". Then, depending on
' Cmd0Trn and Para, it opens the number-entry screen built by InputPiQtNoCstm or passes control to
' a routine for existing records. InputPiQtNoCstm lays out stacked label rows and two input boxes;
' in tutorial mode it fills sample values and sets STEPPAGE and FlashObj around a call to
' MouseMoveProcedure. A separate routine deletes two fixed-name database files and the PIRECORD
' row whose number matches Text30.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Dim CHK As String
    Dim ItmOrCsRec As String
    ''' <summary>
    ''' Set to 1 only when a new quotation is started in tutorial mode.
    ''' </summary>
    Dim PiQtItemTrn As Double
    Dim MDBCHKON, CSTMON, ChkNbr, CNTYON, CNDO As String
    Dim OMFA, NowFaDlr, NowFaMea, FADO, NewAdd, FAMEA As String
    Dim OPUP, OPIC, OLDUP, OLDMEA, OLDQNTY, OLDGW As Double
    Dim NowPiRec As Double
    Dim FaNowQty As Double
    Dim MTIT As Object
    Dim PICTOPON As String
    Dim PiPict2 As Object
    Dim SPFT As String
    Dim Txt17 As TextBox
    Dim PageBeginItem2, PageEndItem2 As String
    ' Flags for ExpBrarorexA.mouse_event under the names the tutorial steps use.
    Private Class VBtoC2005
        Public Enum MouseEventFlag
            ''' <summary>
            ''' The two Win32 flags are combined with a bitwise Or, so one value tells mouse_event
            ''' to move the cursor to absolute coordinates.
            ''' </summary>
            MOVE_And_ABSOLUTE = MOUSEEVENTF_MOVE Or MOUSEEVENTF_ABSOLUTE
        End Enum
    End Class
    Private Sub ReportTutor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EXPALL.Visible = False
        ' FormBgn is "Y" only while ControlHide runs and goes back to "N" straight after.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        ImeMode = System.Windows.Forms.ImeMode.Alpha
        Visible = True
        AutoSize = False
        AutoScroll = True
        Top = 0 : Left = 0
        ' Size scales with the shared factors; for example, a ScrRate of 0.1 gives a height of
        ' 800.
        Height = ScrRate * 8000
        Width = ScrRate2 * 10000

        FlashObj = ""
        FlashObj2 = ""
        MTN = "N"
        ' The customer list is loaded for every GoVer value except "LOCAL" and "AZURE".
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Call AdoCstmList()
        CHK = "BEGIN"

        ' The introduction page appears only on the first turn or on a direct entry; otherwise the
        ' form goes straight to the Cmd0Trn checks below.
        If ReportTurn = 0 Or GoToTutor = "DIRECT" Then
            LblExp20.Visible = True
            LblExp20.ForeColor = Color.Red
            LblExp20.BackColor = Color.White
            LblExp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            ' Top was set to 0 above, so the label starts at ScrRate * 2000.
            LblExp20.Top = Top + ScrRate * 2000
            LblExp20.Left = ScrRate2 * 500
            LblExp20.Height = ScrRate * 2000
            LblExp20.Width = ScrRate2 * 8500

            LblExp20.Text = "此程序是由系統自己建立一些資料庫 ! 我們在過程中將會一步一步的建立P/I, 報價單,裝箱單 ...等資料庫" & vbCrLf _
                          & "也會在每一個畫面告訴您我們的系統是如何運作的 ! " & vbCrLf & vbCrLf _
                          & "在過程中, 系統要您看的部分, 會以 [紅色字] 顯示 ! 您只要跟著指示看就好. [粉紅色]的指示 表示這畫面" & vbCrLf _
                          & "還有下一個指示, [紫色] 的指示表示會到下一個畫面. " & vbCrLf & vbCrLf _
                          & "這個程序也清礎的告訴你, 不用先建產品擋, 直接就可以打 P/I 及 報價單 !" & vbCrLf & vbCrLf _
                          & "此程序大約花您 15 - 30 分的時間, 比您要去上課是省時多了 !! " & vbCrLf & vbCrLf _
                          & "此程序可以重複做, 多看幾次慢慢就會懂了 !!       " & vbCrLf
            LblExp19.Visible = True
            LblExp19.Font = New Font("標楷體", CSng(FontRate * 12), FontStyle.Bold)
            LblExp19.ForeColor = Color.Blue
            LblExp19.BackColor = Color.White
            LblExp19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            LblExp19.Top = Top + ScrRate * 500
            LblExp19.Left = ScrRate2 * 500
            LblExp19.Height = ScrRate * 500
            LblExp19.Width = ScrRate2 * 8500

            LblExp19.Text = "                歡迎來到到貿易尖兵 AI [人工智慧] 教學                "

            CmdNextPage.Cursor = Cursors.Hand
            CmdNextPage.Visible = True
            ' The button sits just under LblExp20 and shares its right edge: with ScrRate2 = 0.1,
            ' Left = 50 + 850 - 200 = 650 and width 200, ending at 850 like the label.
            CmdNextPage.Top = LblExp20.Top + LblExp20.Height
            CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 2000
            CmdNextPage.Height = ScrRate * 300
            CmdNextPage.Width = ScrRate2 * 2000

            ' STEPPAGE is set before MouseMoveProcedure is called so the value is in place during
            ' that call; FlashObj is set afterwards.
            STEPPAGE = "MOVETONEXTPAGE"

            Call MouseMoveProcedure()

            FlashObj = "start"
        Else
            ReportTurn = ReportTurn
        End If

        ' Clears the RsOp1 to RsOp10 flags, then Para picks PIQT and either starts a new document
        ' (QTAD, ODAD) or opens existing records. The Para values differ, so at most one branch
        ' runs. PIPRC, PIPKGS and QTPRC leave the caption unchanged.
        If Cmd0Trn = "1" Then
            RsOp1 = "" : RsOp2 = "" : RsOp3 = "" : RsOp4 = "" : RsOp5 = ""
            RsOp6 = "" : RsOp7 = "" : RsOp8 = "" : RsOp9 = "" : RsOp10 = ""
            ItmOrCsRec = "ITM"
            If Para = "QTAD" Then
                PIQT = "QT"
                Text = "製作一份報價單"
                Call InputPiQtNoCstm()
            End If
            If Para = "ODAD" Then
                PIQT = "PI"
                Text = "製作一份新官票(P/I)"
                Call InputPiQtNoCstm()
            End If
            If Para = "ODAM" Or Para = "PIR" Or Para = "PIPRC" Or Para = "PIPKGS" Then
                PIQT = "PI"
                If Para = "ODAM" Then Text = "官票資料添加, 修改, 刪項, 插項, 印表"
                If Para = "PIR" Then Text = "官票記錄修改 !!!"
                Call CallPiQtRcdFile()
            End If
            If Para = "QTAM" Or Para = "QTR" Or Para = "QTPRC" Then
                PIQT = "QT"
                If Para = "QTAM" Then Text = "報價資料添加, 修改, 刪項, 插項, 印表"
                If Para = "QTR" Then Text = "報價記錄修改 !!!"
                Call CallPiQtRcdFile()
            End If
        End If

        ' Cmd0Trn "2" takes a separate path; "1" and "2" exclude each other.
        If Cmd0Trn = "2" Then Call CallPircPiFileForCmd0Trn2()
    End Sub

    Private Sub CmdReturn5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdReturn5.Click
        ' The timer is stopped and disabled, and TimerClose is set, before CopyPicture and
        ' ChkFaCstmlist run in that order.
        Timer1.Stop()
        Timer1.Enabled = False
        TimerClose = "Y"
        Call CopyPicture()
        Call ChkFaCstmlist()
    End Sub

    Sub InputPiQtNoCstm()
        ' Hides earlier controls first, so only this screen's rows stay visible.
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
        If Para = "QTAD" Then
            LblExp10.Text = "5. 請於下面輸入您要製作的報價單編號. "
        Else
            LblExp10.Text = "5. 請於下面輸入您要製作的官式發票 (P/I) 編號. "
        End If

        ' The control names are built from the Double counter, so 0 gives "LblExp0". Rows 0 to 10
        ' are full-width text lines spaced 300 apart. Rows 11 and 12 are short prompts paired with
        ' Text30 and Text31 at half the form width: for xx = 11, top = ScrRate * (500 + 3300), and
        ' Text30 lines up with it.
        For xx As Double = 0 To 12
            If xx <= 10 Then
                Controls("LblExp" & xx).Visible = True
                Controls("LblExp" & xx).Left = Left + ScrRate2 * 100
                Controls("LblExp" & xx).Top = ScrRate * 100 + ScrRate * xx * 300
                Controls("LblExp" & xx).Height = ScrRate * 300
                Controls("LblExp" & xx).Width = ScrRate2 * 9400
            End If
            If xx > 10 Then
                Controls("LblExp" & xx).Visible = True
                Controls("LblExp" & xx).Left = Left + ScrRate2 * 500
                Controls("LblExp" & xx).Top = ScrRate * 500 + ScrRate * xx * 300
                Controls("LblExp" & xx).Height = ScrRate * 300
                Controls("LblExp" & xx).Width = ScrRate2 * 1000

                Controls("Text3" & xx - 11).Visible = True
                Controls("Text3" & xx - 11).Top = Controls("LblExp" & xx).Top
                Controls("Text3" & xx - 11).Left = Width / 2
                Controls("Text3" & xx - 11).Width = ScrRate2 * 3000
            End If
        Next

        If Para = "QTAD" Then
            LblExp11.Text = "請 將 這 張 報 價 單 編 一 個 編 號  :"
        Else
            LblExp11.Text = "請 將 這 張 官 式 發 票 編 一 個 編 號  :"
        End If

        LblExp12.Text = "如 知 道 請 輸 入 該 客 戶 電 腦 簡 名  :"

        ' Both the document number and the customer short name are limited to 14 characters.
        Text30.MaxLength = 14 : Text31.MaxLength = 14
        CmdEnd.Visible = True
        ' The return button is shown but disabled here.
        CmdEnd.Enabled = False
        CmdEnd.ForeColor = Color.Blue
        ' CmdEnd and Cmd010 sit side by side 600 units below Text31, each 4800 wide, at lefts 0
        ' and 4800.
        CmdEnd.Top = Text31.Top + ScrRate * 600 : CmdEnd.Left = Left + ScrRate2 * 0
        CmdEnd.Width = ScrRate2 * 4800 : CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "如不要做就請點此返回主畫面 !!"

        Cmd010.Visible = True
        Cmd010.ForeColor = Color.Red
        Cmd010.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Cmd010.Top = Text31.Top + ScrRate * 600 : Cmd010.Left = Left + ScrRate2 * 4800
        Cmd010.Width = ScrRate2 * 4800 : Cmd010.Height = ScrRate * 400
        Cmd010.Text = "請按 PageDown 鍵 或點此按紐 !!"
        '--------------------------------------------
        HelpCode = "InputPiQtNoCstm"
        CmdHelp.Visible = True
        CmdHelp.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
        CmdHelp.BackColor = Color.Yellow : CmdHelp.ForeColor = Color.Red
        ' The help button goes under CmdEnd and takes the width of LblExp10.
        CmdHelp.Top = CmdEnd.Top + CmdEnd.Height + ScrRate * 100 : CmdHelp.Left = LblExp10.Left + ScrRate2 * 100
        CmdHelp.Height = ScrRate * 400 : CmdHelp.Width = LblExp10.Width
        CmdHelp.Text = "您可以點此按鈕看操作說明"

        '-------------------------------------------------------------------------
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            CmdHelp.Visible = False
            Cmd010.ForeColor = System.Drawing.SystemColors.ControlText
            If Para = "ODAD" Then Text30.Text = "PIC-PITEST"
            ' In a single-line If, every statement after Then is conditional, so PiQtItemTrn
            ' becomes 1 only for QTAD.
            If Para = "QTAD" Then Text30.Text = "PIC-QTTEST" : PiQtItemTrn = 1
            Text31.Text = "TEST"

            LblExp20.Visible = True
            LblExp20.ForeColor = Color.Red
            LblExp20.BackColor = Color.White
            LblExp20.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
            LblExp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            ' LblExp20 moves into the space below CmdEnd, where the hidden help button would be.
            LblExp20.Top = CmdEnd.Top + CmdEnd.Height + ScrRate * 50
            LblExp20.Left = CmdEnd.Left
            LblExp20.Height = ScrRate * 400
            LblExp20.Width = ScrRate2 * 9000

            If Para = "ODAD" Then
                LblExp20.Text = "步驟 1: (1) 要建立一份新的 P/I, 要先給他取一個檔案的名稱. 我們叫他P/I的編號, 因為系統會為他建立檔案 " & vbCrLf _
                & "            所以不能用&%#!./()*..等萬用符號. 只能用 - 這個符號" & vbCrLf _
                & "            " & vbCrLf _
                & "        (2) 如有輸入客戶簡名, 就會幫你從客戶名錄調基本資料." & vbCrLf

                ' Cmd010 is disabled, so CmdNextStep, placed 300 above the label and right-aligned
                ' with it, is the way forward.
                Cmd010.Enabled = False

                CmdNextStep.Visible = True
                CmdNextStep.Top = LblExp20.Top - ScrRate * 300
                CmdNextStep.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                CmdNextStep.Height = ScrRate * 300
                CmdNextStep.Width = ScrRate2 * 3000

                ' P/I entry sets a next-step move with FlashObj "InputPiQtNoCstm". The quotation
                ' branch below sets a next-page move with "InputPiQtNoCstm2".
                STEPPAGE = "MOVETONEXTSTEP"
                Call MouseMoveProcedure()

                FlashObj = "InputPiQtNoCstm"

            End If

            If Para = "QTAD" Then
                Text30.ForeColor = System.Drawing.SystemColors.WindowText : Text31.ForeColor = System.Drawing.SystemColors.WindowText


                LblExp20.Text = "步驟 1: (1) 要建立一份新的報價單, 要先給他取一個檔案的名稱. 我們叫他報價單的編號, 因為系統會為他建立檔案, " & vbCrLf _
                & "             所以不能用&%#!./()*..等萬用符號. 只能用 - 這個符號" & vbCrLf _
                & "            " & vbCrLf _
                & "        (2) 如有輸入客戶簡名, 就會幫你從客戶名錄調基本資料.   "

                Cmd010.Enabled = False

                CmdNextStep.Visible = False
                CmdNextPage.Visible = True
                CmdNextPage.Top = LblExp20.Top - ScrRate * 300
                CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                CmdNextPage.Height = ScrRate * 300
                CmdNextPage.Width = ScrRate2 * 3000

                STEPPAGE = "MOVETONEXTPAGE"
                Call MouseMoveProcedure()

                FlashObj = "InputPiQtNoCstm2"

            End If
        Else
            Text30.Text = ""
            Text31.Text = ""
        End If
    End Sub

    Sub DelePI20171117()
        DbsName = OPIDIR & "PI20171117.MDB"
        ' Dir returns an empty string when the file is missing, so Kill runs only on an existing
        ' file; the second file is in OPKDIR with a "1" prefix.
        If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
        DbsName = OPKDIR & "1PI20171117.MDB"
        If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
        Call AdoPiRcFile()
        Call AdoPiRcFile()

        ' The trailing ";" in Mdb2 separates Data Source from the password setting in the
        ' connection string.
        Mdb2 = OperDir & "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek works only on a table opened with adCmdTableDirect and a server-side cursor, with
        ' Index naming the index to search.
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        ' Looks up the trimmed Text30 value in the PINUMBER index; with no match the recordset is
        ' at EOF and nothing is deleted.
        Rs2.Seek(Trim(Text30.Text))
        If Not Rs2.EOF Then
            Rs2.Delete()
            Rs2.Update()
        End If
        Rs2.Close() : Conn2.Close()
        ' RsOp2 is "Y" only while this recordset is open.
        RsOp2 = "N"
    End Sub
End Class
