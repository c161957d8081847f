' Handles keyboard navigation and record lookup for six numbered text boxes on this form, and
' resets a PIC-PITEST test P/I database for the tutorial. Each click handler records the active
' box index in T1. The shared KeyDown handler reads T1 together with Para and Para2 to do one of
' three things: move focus among boxes 0–3, seek a key in Rs2 or Rs1 when Enter is pressed in box
' 4 or 5, or act on Page Down by leaving the form or switching to amend mode. DelePIPITESTkg
' deletes three numbered copies of the test database. It then shows an instruction label and
' button if PIC-PITEST is missing or too short; otherwise it blanks that database's quantity and
' PK/BQ columns and calls CallPiQtRcdFile.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.Win32

Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the key found by the most recent lookup (a PINUMBER or ITMREC value) and is set just
    ''' before PiQtRcdShow or PkItemChoose runs. When every seek fails, it keeps its previous value.
    ''' </summary>
    Dim PageBeginItem As String
    ''' <summary>
    ''' Set to "1" when Page Down is pressed while any of boxes 0–3 still holds text.
    ''' </summary>
    Dim ScreenTurns As String
    ''' <summary>
    ''' Stores the ITMREC of the record found in insert mode, so it can be compared with
    ''' Rs1.RecordCount to detect the last item.
    ''' </summary>
    Dim InsertRec As Double

    ''' <summary>
    ''' Each click handler stores the index of the clicked box in T1, because KeyDown has no other
    ''' record of which box is active.
    ''' </summary>
    Private Sub TxtNbr0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub
    Private Sub TxtNbr1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub
    Private Sub TxtNbr2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub
    Private Sub TxtNbr3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub
    Private Sub TxtNbr4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr4.Click
        T1 = 4
    End Sub
    Private Sub TxtNbr5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNbr5.Click
        T1 = 5
    End Sub
    ''' <summary>
    ''' One handler serves all six boxes. Arrow and Enter navigation over boxes 0–3 runs only when
    ''' Para2 is not one of the five listed codes. For those codes, Enter in box 4 or 5 performs a
    ''' lookup and F1 in box 4 sets the help text. The Page Down handling below runs in either case.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1 '防止area51出現. 這個程式平常要拿掉, 好像發生 syntex error 時需要
        '詢價
        '第一筆     

        If Para = "PKAD" Or Para = "QTAD" Or Para = "PKAM" Or Para = "QTAM" Then
            '設取消不顯示
            If Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
                '上
                If e.KeyCode = Keys.Up Then
                    ' Up never goes below box 0. For example, T1 = 2 focuses TxtNbr1 and sets T1
                    ' to 1. Focus is found by name, so the controls must be named TxtNbr0 to
                    ' TxtNbr5.
                    If T1 > 0 Then
                        Me.Controls("TxtNbr" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                '下
                If e.KeyCode = Keys.Down Then
                    ' Down cycles 0→1→2→3→0. When T1 is 4 or 5, the Else branch sends focus back
                    ' to box 0.
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If
                End If
                '往後換;換行
                If e.KeyCode = Keys.Enter Then
                    '沒有輸入第一個
                    If T1 < 3 Then
                        ' Enter advances like Down within boxes 0–3, but when T1 is 4 or 5 neither
                        ' test matches and focus stays where it is.
                        Me.Controls("TxtNbr" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 3 Then
                            TxtNbr0.Focus()
                            T1 = 0
                        End If
                    End If
                End If

                '輸入的是報價項次
            Else
                ' This branch is reached only when Para2 is AM, DL, IN, PR or ODQTRCD. The first
                ' of these is the value that amend mode sets below.
                If e.KeyCode = Keys.Enter Then
                    If T1 = 4 Then
                        If Trim(TxtNbr4.Text) <> "" Then
                            ' Requery refreshes the rows before the seek, and Index must be set
                            ' before Seek can run. The first attempt looks for an exact match
                            ' only.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                            If Rs2.EOF = False Then
                                PageBeginItem = Rs2("PINUMBER").Value
                            Else
                                '找前十筆
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                ' After the exact match fails, BeforeEQ lands on the nearest lower
                                ' key, and MoveNext then steps to the first key above the typed
                                ' one. For example, with keys 100 and 105 and input 103, the seek
                                ' lands on 100 and the result is 105.
                                Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                                If Rs2.EOF = False Then
                                    Rs2.MoveNext()
                                    If Rs2.EOF = False Then
                                        PageBeginItem = Rs2("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    '找後十筆
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
                                    ' Reached only when no key lies below the input. AfterEQ lands
                                    ' on the nearest higher key, and MovePrevious steps back from
                                    ' it. With keys 100 and 105 and input 50, this step hits BOF
                                    ' and shows message [3].
                                    Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                    If Rs2.EOF = False Then
                                        Rs2.MovePrevious()
                                        If Rs2.BOF = False Then
                                            PageBeginItem = Rs2("PINUMBER").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        ' No key at, below or above the input, so PageBeginItem is
                                        ' left unchanged.
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' These two lines run whatever the lookup outcome, so on failure the
                            ' display is rebuilt from the earlier PageBeginItem.
                            ExpBrarorexA.ShowOrNo01 = "2"
                            PiQtRcdShow()

                        End If
                    End If
                    If T1 = 5 Then
                        If Trim(TxtNbr5.Text) <> "" Then
                            ' Insert mode looks up the ITMREC the user typed in Rs1 and tries only
                            ' an exact match, with no nearest-key fallback.
                            If Para2 = "IN" Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("ITMREC").Value
                                    ' The same ITMREC is copied into PageBeginItem, InsertRec and
                                    ' PKREC, and the trimmed NMK decides the route.
                                    InsertRec = Rs1("ITMREC").Value
                                    PKREC = Rs1("ITMREC").Value
                                    InsertType = Trim(Rs1("NMK").Value)
                                    '這個記錄是第一個插入項
                                    If InsertType = "" Then
                                        '這個記錄是最後一項的
                                        If InsertRec = Rs1.RecordCount Then
                                            ' With a blank NMK, an ITMREC equal to the record
                                            ' count is treated as the last item. For example, item
                                            ' 25 of 25 rows gives this message and returns to
                                            ' PkItemChoose instead of PiNbrChs.
                                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                                            PageBeginItem = PageBeginItem
                                            PkItemChoose()
                                        Else
                                            PiNbrChs()
                                        End If
                                    Else
                                        '這個記錄不是第一個插入項
                                        Para3 = "IN"
                                        ' A non-blank NMK has already set Para3 to "IN" above
                                        ' before PkItemChoose runs.
                                        PageBeginItem = PageBeginItem
                                        PkItemChoose()
                                    End If
                                Else
                                    ' An unmatched ITMREC in insert mode shows the message and
                                    ' returns to PkItemChoose.
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    PkItemChoose()
                                End If
                            Else

                                ' Outside insert mode, box 5 repeats the box 4 search on Rs1 by
                                ' ITMREC, and PkItemChoose runs after any outcome.
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1("ITMREC").Value
                                Else
                                    '找前十筆
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)
                                    If Rs1.EOF = False Then
                                        Rs1.MoveNext()
                                        If Rs1.EOF = False Then
                                            PageBeginItem = Rs1("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        '找後十筆
                                        Rs1.Requery()
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                        If Rs1.EOF = False Then
                                            Rs1.MovePrevious()
                                            If Rs1.BOF = False Then
                                                PageBeginItem = Rs1("ITMREC").Value
                                            Else
                                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        End If
                                    End If
                                End If
                                PkItemChoose()
                            End If
                        End If
                    End If
                End If

                '服務客戶
                If e.KeyCode = Keys.F1 Then
                    ' F1 sets the help text only while box 4 is active.
                    If T1 = 4 Then
                        TxtNbrHelp()
                    End If
                End If

            End If
            ' This block sits outside the Para2 test, so Page Down is handled whichever branch ran
            ' above.
            If Para = "PKAD" Or Para = "QTAD" Then
                '-------新增
                '下
                If e.KeyCode = Keys.PageDown Then
                    ' With boxes 0–3 all blank, Page Down closes Rs1–Rs4 and marks each RsOp flag
                    ' "N". Each recordset closes before its connection, and connections close only
                    ' when GoVer is not one of the two values tested. The handler then calls
                    ' CloseRsConn, closes this form and shows EXPALL.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                        Rs1.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()  '關閉資料庫
                        RsOp1 = "N"
                        Rs2.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()  '關閉資料庫
                        RsOp2 = "N"
                        Rs3.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()  '關閉資料庫
                        RsOp3 = "N"
                        Rs4.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn4.Close()  '關閉資料庫
                        RsOp4 = "N"
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        ScreenTurns = "1"
                    End If
                End If
            End If

            If Para = "PKAM" Or Para = "QTAM" Then
                '修改
                '不是回到回上頁
                If Para2 = "AD" Or Para2 = "IN" Then
                    '不是進入輸入修改碼
                    If T1 <> 5 Then
                        ' In amend mode with Para2 set to AD or IN and box 5 not active, Page Down
                        ' on blank boxes sets Para2 and OperMode to "AM". Because "AM" is in the
                        ' list above, later keys go to the lookup branch instead of the navigation
                        ' branch.
                        If e.KeyCode = Keys.PageDown Then
                            If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                                Para2 = "AM"
                                OperMode = "AM"
                                PkItemChoose()
                            Else
                                ScreenTurns = "1"
                            End If
                        End If
                    End If
                Else
                    '回上頁
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Assigns HelpProvider1's help string for TxtNbr4. The caller already checks that T1 is 4, so
    ''' the inner test repeats that condition.
    ''' </summary>
    Sub TxtNbrHelp()
        If T1 = 4 Then
            HelpProvider1.SetHelpString(TxtNbr4, "1. 每個系統都有提供搜尋鍵以方便使用者輸入快速找到所需要的資料 ! 這沒有甚麼了不起 !" & vbCrLf & vbCrLf & _
                                       "2. 當資料筆數少的時候也都生龍活虎, 速度飛快 ! 但當資料筆數越來越大的時候就會不一樣了 ! 一般系統光是要將上萬筆" & vbCrLf & _
                                       "    甚至幾十萬筆的資料調出來就要花費好多時間了 ! " & vbCrLf & vbCrLf & _
                                       "3. 問題就是調出資料的方式. 跟系統的畫面美醜無關 ! 跟電腦的快慢也沒有很大的關係 !" & vbCrLf & _
                                       "   本系提供的搜尋方式, 即使資料筆數多到幾百萬筆, 也不會慢 !! " & vbCrLf & vbCrLf & _
                                       "4. 可惜的是您要花好幾年的時間才能證明我們所說的是真的 !!" & vbCrLf)
        End If
    End Sub


    ''' <summary>
    ''' Prepares the tutorial. It removes the numbered scratch files, then checks PIC-PITEST in
    ''' OPIDIR and either guides the user back to the main screen or resets the database and
    ''' continues.
    ''' </summary>
    Public Sub DelePIPITESTkg()

        DbsName = OPKDIR & "1PIC-PITEST.MDB"
        ' Dir returns an empty string when the file does not exist, so Kill runs only on files
        ' that are present.
        If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
        DbsName = OPKDIR & "2PIC-PITEST.MDB"
        If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
        DbsName = OPKDIR & "3PIC-PITEST.MDB"
        If Trim(Dir(DbsName)) <> "" Then Kill(DbsName)
        DbsName = OPIDIR & "PIC-PITEST.MDB"
        ' With no PIC-PITEST file, the instruction label and CmdEnd are shown. Both are placed at
        ' offsets from the form's Top and Left, scaled by ScrRate and ScrRate2, and the font size
        ' is FontRate × 9.
        If Trim(Dir(DbsName)) = "" Then
            LblExp20.Visible = True
            LblExp20.Font = New System.Drawing.Font("標楷體", CSng(FontRate * 9), System.Drawing.FontStyle.Bold)
            LblExp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + ScrRate * 1000
            LblExp20.Left = Me.Left + ScrRate2 * 500
            LblExp20.Text = "要打裝箱單必須要有P/I, 我們發現系統中沒有 PIC-PITEST 這張 P/I 或者你的 P/I 資料筆數不夠 !!" & vbCrLf & vbCrLf & _
                "現在請你回到主畫面點選" & vbCrLf & vbCrLf & "[如果你是要打一張新的官式發票[P/I],或報價單, 請將滑鼠移到我這裏點一下 !!]" & vbCrLf & vbCrLf & _
                "由系統教你去建立 PIC-PITEST 這張P/I, 並輸入 25 筆資料 ! 謝謝您 !!" & vbCrLf
            CmdEnd.Visible = True
            CmdEnd.Top = Me.Top + ScrRate * 5000
            CmdEnd.Left = Me.Left + ScrRate * 500
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 8500
            CmdEnd.Text = "現在請您點我下回到主畫面"
        Else
            PINO = "PIC-PITEST"
            ' AdoPiFile is called before the database is opened. Mdb11 already ends with ";", so
            ' the password attribute follows it directly, giving "…PIC-PITEST.MDB;Jet
            ' OLEDB:Database Password=…".
            AdoPiFile()
            Mdb11 = OPIDIR & PINO & ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor with a keyset, optimistic locking and table-direct access is
            ' what allows the Index property and row-by-row Update used below.
            Rs11.CursorLocation = CursorLocationEnum.adUseServer
            Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp11 is "Y" while the recordset is open, and both branches below set it back to
            ' "N" after closing.
            RsOp11 = "Y"
            ' A table with 12 rows or fewer gets the same guidance as a missing file, and the
            ' database is closed without changes.
            If Rs11.RecordCount <= 12 Then
                LblExp20.Visible = True
                LblExp20.Font = New System.Drawing.Font("標楷體", CSng(FontRate * 9), System.Drawing.FontStyle.Bold)
                LblExp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 1000
                LblExp20.Left = Me.Left + ScrRate2 * 500
                LblExp20.Text = "要打裝箱單必須要有P/I, 我們發現系統中沒有 PIC-PITEST 這張 P/I 或者你的 P/I 資料筆數不夠 !!" & vbCrLf & vbCrLf & _
                    "現在請你回到主畫面點選" & vbCrLf & vbCrLf & "[如果你是要打一張新的官式發票[P/I],或報價單, 請將滑鼠移到我這裏點一下 !!]" & vbCrLf & vbCrLf & _
                    "由系統教你去建立 PIC-PITEST 這張P/I, 並輸入 25 筆資料 ! 謝謝您 !!" & vbCrLf
                CmdEnd.Visible = True
                CmdEnd.Top = Me.Top + ScrRate * 5000
                CmdEnd.Left = Me.Left + ScrRate * 500
                CmdEnd.Height = ScrRate * 600
                CmdEnd.Width = ScrRate2 * 8500
                CmdEnd.Text = "現在請您點我下回到主畫面"
                Rs11.Close()  '關閉資料庫
                Conn11.Close()  '關閉資料庫
                RsOp11 = "N"
            Else
                ' Setting Index to ITMREC makes MoveFirst and MoveNext walk the rows in ITMREC
                ' order.
                Rs11.Requery()
                Rs11.Index = "ITMREC"
                Rs11.MoveFirst()
                Do While Not Rs11.EOF
                    ' For each row, four quantity fields are zeroed and all 20 PK/BQ pairs are
                    ' cleared, with each PK set blank and each BQ set to 0.
                    Rs11.Fields("PSHQTY").Value = 0
                    Rs11.Fields("TSHQTY").Value = 0
                    Rs11.Fields("PARQTY").Value = 0
                    Rs11.Fields("TARQTY").Value = 0
                    'PITEST 超過三個 PACKAGE
                    Rs11.Fields("PK01").Value = ""
                    Rs11.Fields("BQ01").Value = 0
                    Rs11.Fields("PK02").Value = ""
                    Rs11.Fields("BQ02").Value = 0
                    Rs11.Fields("PK03").Value = ""
                    Rs11.Fields("BQ03").Value = 0
                    Rs11.Fields("PK04").Value = ""
                    Rs11.Fields("BQ04").Value = 0
                    Rs11.Fields("PK05").Value = ""
                    Rs11.Fields("BQ05").Value = 0
                    Rs11.Fields("PK06").Value = ""
                    Rs11.Fields("BQ06").Value = 0
                    Rs11.Fields("PK07").Value = ""
                    Rs11.Fields("BQ07").Value = 0
                    Rs11.Fields("PK08").Value = ""
                    Rs11.Fields("BQ08").Value = 0
                    Rs11.Fields("PK09").Value = ""
                    Rs11.Fields("BQ09").Value = 0
                    Rs11.Fields("PK10").Value = ""
                    Rs11.Fields("BQ10").Value = 0
                    Rs11.Fields("PK11").Value = ""
                    Rs11.Fields("BQ11").Value = 0
                    Rs11.Fields("PK12").Value = ""
                    Rs11.Fields("BQ12").Value = 0
                    Rs11.Fields("PK13").Value = ""
                    Rs11.Fields("BQ13").Value = 0
                    Rs11.Fields("PK14").Value = ""
                    Rs11.Fields("BQ14").Value = 0
                    Rs11.Fields("PK15").Value = ""
                    Rs11.Fields("BQ15").Value = 0
                    Rs11.Fields("PK16").Value = ""
                    Rs11.Fields("BQ16").Value = 0
                    Rs11.Fields("PK17").Value = ""
                    Rs11.Fields("BQ17").Value = 0
                    Rs11.Fields("PK18").Value = ""
                    Rs11.Fields("BQ18").Value = 0
                    Rs11.Fields("PK19").Value = ""
                    Rs11.Fields("BQ19").Value = 0
                    Rs11.Fields("PK20").Value = ""
                    Rs11.Fields("BQ20").Value = 0
                    ' Update writes the row before MoveNext, so each change is saved as the loop
                    ' goes.
                    Rs11.Update()
                    Rs11.MoveNext()
                Loop
                Rs11.Close()  '關閉資料庫
                Conn11.Close()  '關閉資料庫
                RsOp11 = "N"
                ' CallPiQtRcdFile is called only after the reset database has been closed.
                CallPiQtRcdFile()
            End If
        End If

    End Sub


End Class
