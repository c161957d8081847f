' Handles the login checks of the EXPALL form. It opens the USERLIST table in the Jet database
' EXPALL.MDB under AlldtaDir, adds a default user when the table is empty, loads a user's per-menu
' rights, shows the expiry or purchase notice, and lays out the department chooser. FstPwChk and
' ChkUserRight share the form-level ConnUser, Rs, Mdb and SqlString. When ConOPUser is "Y" they
' reuse a ConnUser that is already open; otherwise they open their own. FstPwChk ends by calling
' UserChk, while ChkUserRight expects Text10 to already hold the name to look up.
Imports System.Data.SqlClient
Imports ADODB
Imports System.IO         'VB.NET 檔案輸入輸出 檔案讀寫相關程式庫 Module
Imports System.DirectoryServices
Imports System.Resources

Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the first login by hiding two label and text pairs, making sure USERLIST has at
    ''' least one row, and then handing control to UserChk.
    ''' </summary>
    Sub FstPwChk()
        Dim Cnt As Integer
        For Cnt = 0 To 1
            ' The + is evaluated before &, so Cnt 0 and 1 address "Label110" and "Label111", along
            ' with "Text10" and "Text11".
            Controls("Label1" & Cnt + 10).Visible = False
            Controls("Text1" & Cnt).Visible = False
        Next Cnt
        ' ExpUserList runs only on the non-shared path, before the private connection below is
        ' opened.
        If ConOPUser <> "Y" Then ExpUserList()
        If ConOPUser <> "Y" Then
            ConnUser = New ADODB.Connection
            Rs = New ADODB.Recordset
            ' Mdb ends in a semicolon so that the next attribute of the connection string follows
            ' straight after the data source path.
            Mdb = AlldtaDir & "EXPALL.MDB" & ";"
            SqlString = "USERLIST"
            ConnUser.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        Else                       '使用共用之ConnUser 開啟資料庫及RECORDSET Rs
            ' With ConOPUser = "Y", ConnUser must already be open before this runs, because
            ' Rs.Open below uses it as it is.
            Rs = New ADODB.Recordset
            Mdb = AlldtaDir & "EXPALL.MDB" & ";"
            SqlString = "USERLIST"
        End If
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' adCmdTableDirect opens the whole USERLIST table by name, and the keyset cursor with
        ' optimistic locking lets the code add rows and read a usable RecordCount.
        Rs.Open(SqlString, ConnUser, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' An empty user table gets one default row: name USER, empty password, class 999 (which
        ' ChkUserRight treats as full rights), and department 1.
        If Rs.RecordCount = 0 Then
            'INPUT FIRST USER DATA INTO EXPALL.MDB
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = 1
            Rs.Fields("USERNAME").Value = "USER"  '初設之使用者名稱
            Rs.Fields("PWD").Value = ""   '初設時密碼為空白
            Rs.Fields("CLASS").Value = 999
            Rs.Fields("DEPT").Value = 1  'INPUT DEPT
            Rs.Fields("MARK").Value = ""
            Rs.Fields("EXTRA").Value = 0
            Rs.Update()
            ' The notice about the default login is skipped when GoVer is "BIG".
            If GoVer <> "BIG" Then MsgBox("使用者尚未設定, 請立刻記下系統預設使用者為 USER" & "  不用密碼 !!" & " 進系統後請儘速重設使用者及密碼 !!")
        End If
        Rs.Close()
        ' Rs is closed before UserChk is called, so UserChk starts with no recordset left open by
        ' this method.
        UserChk()
    End Sub
    ''' <summary>
    ''' Loads the rights of the user named in Text10 into the arrays Menu0 to Menu12. A name that is
    ''' not found in USERLIST ends the program.
    ''' </summary>
    Sub ChkUserRight()  '判斷使用者權限
        'REPLACE 999 FOR ADMINISTRATOR AUTHORITIES
        If ConOPUser <> "Y" Then
            ' On the non-shared path, any connection left open by an earlier call is closed before
            ' a new one replaces it.
            If ConnUser IsNot Nothing AndAlso ConnUser.State = ADODB.ObjectStateEnum.adStateOpen Then ConnUser.Close()
            ConnUser = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb = AlldtaDir & "EXPALL.MDB" & ";"
            SqlString = "USERLIST"
            ConnUser.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        Else                       '使用共用之ConnUser 開啟資料庫及RECORDSET Rs
            Rs = New ADODB.Recordset
            Mdb = AlldtaDir & "EXPALL.MDB" & ";"
            SqlString = "USERLIST"
        End If
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs.Open(SqlString, ConnUser, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Requery refreshes the rows so that a row just added, such as the default USER row, is
        ' visible to the Seek.
        Rs.Requery()
        ' Seek needs the server-side, table-direct recordset opened above and the USERNAME index.
        ' It moves to the first row whose name equals Text10.Text, or leaves EOF set when there is
        ' none.
        Rs.Index = "USERNAME"
        Rs.Seek(Text10.Text, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs.EOF = False Then
            Dim J, L As Double
            Dim IDNO, XCOD As Object
            ' Walks every field of the found row once, repairing nulls and filling rights for
            ' classes 999 and 9.
            For FldNo As Integer = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(FldNo).Value) = True Then
                    ' ADO type 202 is adVarWChar, a text field, so it gets an empty string; every
                    ' other null field gets 0. Each repair is saved at once with Update.
                    If Rs.Fields(FldNo).Type = 202 Then
                        Rs.Fields(FldNo).Value = ""
                    Else
                        Rs.Fields(FldNo).Value = 0
                    End If
                    Rs.Update()
                End If
                ' For classes 999 and 9, any blank field at index 7 or later is set to "Y" and
                ' saved. This includes text fields just turned from null into "", so these users
                ' end up with "Y" in each such field.
                If Rs.Fields("CLASS").Value = 999 Or Rs.Fields("CLASS").Value = 9 Then
                    If FldNo >= 7 Then
                        If IsDBNull(Rs.Fields(FldNo).Value) = True Or Trim(Rs.Fields(FldNo).Value) = "" Then
                            Rs.Fields(FldNo).Value = "Y"
                            Rs.Update()
                        End If
                    End If
                End If
            Next FldNo
            ' Builds field names by giving J a leading zero below 10 and appending L without
            ' padding. For example, J = 3 and L = 11 read field "R0311" into Menu3(11), and J = 12
            ' and L = 14 read "R1214". All 13 × 15 = 195 names must exist in USERLIST, or the
            ' field lookup raises an error.
            For J = 0 To 12
                If J < 10 Then
                    IDNO = "R0" & J
                Else
                    IDNO = "R" & J
                End If
                For L = 0 To 14
                    XCOD = IDNO & L
                    ' Each value of J fills its own array indexed by L from 0 to 14, so every Menu
                    ' array needs at least 15 slots.
                    If J = 0 Then
                        Menu0(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 1 Then
                        Menu1(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 2 Then
                        Menu2(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 3 Then
                        Menu3(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 4 Then
                        Menu4(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 5 Then
                        Menu5(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 6 Then
                        Menu6(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 7 Then
                        Menu7(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 8 Then
                        Menu8(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 9 Then
                        Menu9(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 10 Then
                        Menu10(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 11 Then
                        Menu11(L) = Rs.Fields(XCOD).Value
                    End If
                    If J = 12 Then
                        Menu12(L) = Rs.Fields(XCOD).Value
                    End If
                Next L
            Next J
        Else
            ' For an unknown name, a message is shown and End stops the whole application at once,
            ' so Rs is never closed on this path.
            MsgBox("WRONG !!!!!")
            End
        End If
        ' Only the recordset is closed; ConnUser stays open for later calls.
        Rs.Close()
    End Sub
    ''' <summary>
    ''' Shows the expiry screen that matches CaseType. Nothing at all is shown when TutorStatus is
    ''' "Y" or "X".
    ''' </summary>
    Sub RequestReg()
        If TutorStatus = "Y" Or TutorStatus = "X" Then
        Else
            ' For the paid editions ENT, PRO and STD, an empty Mkey gets the invitation to the
            ' free edition and the tutorial, while a non-empty Mkey gets payment instructions that
            ' quote that key.
            If CaseType = "ENT" Or CaseType = "PRO" Or CaseType = "STD" Then
                '只有付費版才有展期的功能
                If Trim(Mkey) = "" Then
                    With Label19
                        .Visible = True
                        .ForeColor = System.Drawing.Color.Blue
                        ' Positions are multiples of ScrRate (vertical) and ScrRate2 (horizontal),
                        ' so the layout scales with the screen. For example, with ScrRate 0.5 the
                        ' label's Top is 500.
                        .Top = ScrRate * 1000
                        .Left = ScrRate2 * 1000
                        .Height = ScrRate * 2200
                        .Width = ScrRate2 * 7800
                        .Text = "您的使用時間已經到期了. 您可能是以前安裝過本系統 !" & vbCrLf & "因為不知道從何下手也不好意思請我們教導. 因此沒有繼續 !! " & vbCrLf & vbCrLf & _
                        "* 沒關係, 你還可以去申請我們的[免費版軟體], 免費版沒有使用期限 !  " & vbCrLf & "  我們依然可以用 ANYDESK 遠距離教導你 !!" & vbCrLf & vbCrLf & _
                        "我們建議您, 可先觀看我們的實做教學影片 #5 如何不建檔打 P/I 去初步了解 " & vbCrLf & "我們系統的運作方式 !!!"
                    End With
                    ' Buttons for wire-transfer purchase, card purchase and extension after
                    ' payment are stacked at ScrRate2 × 8500, to the right of the label.
                    With CmdTfrBuy
                        .Visible = True
                        .Font = New System.Drawing.Font("細明體", FontRate * 9)
                        .Top = ScrRate * 800
                        .Left = ScrRate2 * 8500
                        .Height = ScrRate * 600
                        .Width = 100
                        .ForeColor = Color.Red
                        .Text = "電匯採購"
                    End With
                    With CmdCardBuy
                        .Visible = True
                        .Font = New System.Drawing.Font("細明體", FontRate * 9)
                        .Top = ScrRate * 1500
                        .Left = ScrRate2 * 8500
                        .Height = ScrRate * 600
                        .Width = 100
                        .ForeColor = Color.Red
                        .Text = "信用卡採購"
                    End With
                    With CmdExtend
                        .Visible = True
                        .Font = New System.Drawing.Font("細明體", FontRate * 9)
                        .Top = ScrRate * 2200
                        .Left = ScrRate2 * 8500
                        .Height = ScrRate * 600
                        .Width = 100
                        .ForeColor = Color.Red
                        .Text = "付款後展期"
                    End With
                    ' The tutorial button and the free-edition button share one row at Top ScrRate
                    ' × 4000, side by side.
                    With CmdBig
                        .Visible = True
                        .Font = New System.Drawing.Font("細明體", FontRate * 9)
                        .Top = ScrRate * 4000
                        .Left = ScrRate2 * 1000
                        .Width = ScrRate2 * 3900
                        .Height = ScrRate * 500
                        .BackColor = Color.Azure
                        .ForeColor = Color.Blue
                        .Text = "點此可進入教學系統 "
                    End With
                    With CmdSeed
                        .Visible = True
                        .Font = New System.Drawing.Font("細明體", FontRate * 9)
                        .Top = ScrRate * 4000
                        .Left = ScrRate2 * 4800
                        .Width = ScrRate2 * 3900
                        .Height = ScrRate * 500
                        .BackColor = Color.White
                        .ForeColor = Color.Red
                        .Text = "點此可申請[免費版]"
                    End With
                Else
                    With Label19
                        .Visible = True
                        .ForeColor = System.Drawing.Color.Red
                        .Top = ScrRate * 1000
                        .Left = ScrRate2 * 1000
                        .Height = ScrRate * 2200
                        .Width = ScrRate2 * 7800
                        ' Only one of the three assignments matches CaseType and picks that
                        ' edition's yearly price text. Each text embeds Mkey so the key can be
                        ' quoted with the payment.
                        If CaseType = "ENT" Then .Text = "您的使用時間已經到期了. 您需要付費後才能繼續使用本系統 !" & vbCrLf & vbCrLf & "你使用的是[企業版] 一年 NT$9,600.-- " & "+ 稅 NT$480.-- = NT$10,080.--  " & vbCrLf & vbCrLf & "請將上述金額匯款至: " & vbCrLf & vbCrLf & _
                        "    華南商業銀行中華路分行 (HUA NAN COMMERCIAL BANK CHUN-HWA ROAD BRANCH))" & vbCrLf & _
                        "    帳號: 000-00-000000-0  (A/C: 000-00-000000-0)" & vbCrLf & _
                        "    戶名: 範例貿易行 (A/C NAME: SAMPLE TRADING HOUSE)" & vbCrLf & "     " & vbCrLf & _
                        "匯款後請將匯款通知e-mail到 billing@sample-trading.example 或 傳真至 02-00000000 ! " & vbCrLf & _
                        "務請告知您的 產品金鑰: " & Mkey & " " & vbCrLf & vbCrLf & "我們將於收到匯款後立即為您展期, 並通知您 !" & vbCrLf
                        If CaseType = "PRO" Then .Text = "您的使用時間已經到期了. 您需要付費後才能繼續使用本系統 !" & vbCrLf & vbCrLf & "你使用的是[專業版] 一年 NT$6,000.-- " & "+ 稅 NT$300.-- = NT$6,300.--  " & vbCrLf & vbCrLf & "請將上述金額匯款至: " & vbCrLf & vbCrLf & _
                        "    華南商業銀行中華路分行 (HUA NAN COMMERCIAL BANK CHUN-HWA ROAD BRANCH))" & vbCrLf & _
                        "    帳號: 000-00-000000-0  (A/C: 000-00-000000-0)" & vbCrLf & _
                        "    戶名: 範例貿易行 (A/C NAME: SAMPLE TRADING HOUSE)" & vbCrLf & "     " & vbCrLf & _
                        "匯款後請將匯款通知e-mail到 billing@sample-trading.example 或 傳真至 02-00000000 ! " & vbCrLf & _
                        "務請告知您的 產品金鑰: " & Mkey & " " & vbCrLf & vbCrLf & "我們將於收到匯款後立即為您展期, 並通知您 !" & vbCrLf
                        If CaseType = "STD" Then .Text = "您的使用時間已經到期了. 您需要付費後才能繼續使用本系統 !" & vbCrLf & vbCrLf & "你使用的是[簡易版] 一年 NT$2,400.-- " & "+ 稅 NT$120.-- = NT$2,520.--  " & vbCrLf & vbCrLf & "請將上述金額匯款至: " & vbCrLf & vbCrLf & _
                        "    華南商業銀行中華路分行 (HUA NAN COMMERCIAL BANK CHUN-HWA ROAD BRANCH))" & vbCrLf & _
                        "    帳號: 000-00-000000-0  (A/C: 000-00-000000-0)" & vbCrLf & _
                        "    戶名: 範例貿易行 (A/C NAME: SAMPLE TRADING HOUSE)" & vbCrLf & "     " & vbCrLf & _
                        "匯款後請將匯款通知e-mail到 billing@sample-trading.example 或 傳真至 02-00000000 ! " & vbCrLf & _
                        "務請告知您的 產品金鑰: " & Mkey & " " & vbCrLf & vbCrLf & "我們將於收到匯款後立即為您展期, 並通知您 !" & vbCrLf
                    End With
                End If
                ' After either paid-edition message, the free-edition button is laid out again
                ' with a caption offering to switch rather than to apply.
                With CmdSeed
                    .Visible = True
                    .Font = New System.Drawing.Font("細明體", FontRate * 9)
                    .Top = ScrRate * 4000
                    .Left = ScrRate2 * 4800
                    .Width = ScrRate2 * 3900
                    .Height = ScrRate * 500
                    .BackColor = Color.White
                    .ForeColor = Color.Red
                    .Text = "點此可轉成[免費版]"
                End With
            Else
                ' For FREE with an empty Mkey, the purchase buttons are hidden and only the
                ' apply-for-free button is offered. FREE with a key changes nothing here.
                If CaseType = "FREE" Then
                    If Trim(Mkey) = "" Then
                        CmdTfrBuy.Visible = False
                        CmdCardBuy.Visible = False
                        CmdExtend.Visible = False
                        With Label19
                            .Visible = True
                            .ForeColor = System.Drawing.Color.Red
                            .Top = ScrRate * 1000
                            .Left = ScrRate2 * 1000
                            .Height = ScrRate * 300
                            .Width = ScrRate2 * 7800
                            .Text = "您的試用時間已經到期了. 您需要申請[免費版]才能繼續使用本系統 ! "
                        End With
                        With CmdSeed
                            .Visible = True
                            .Font = New System.Drawing.Font("細明體", FontRate * 9)
                            .Top = ScrRate * 4000
                            .Left = ScrRate2 * 4800
                            .Width = ScrRate2 * 3900
                            .Height = ScrRate * 500
                            .BackColor = Color.White
                            .ForeColor = Color.Red
                            .Text = "點此可申請[免費版]"
                        End With
                    End If
                Else
                    ' Any other CaseType gets a short payment-required notice, with the three
                    ' purchase buttons hidden.
                    CmdTfrBuy.Visible = False
                    CmdCardBuy.Visible = False
                    CmdExtend.Visible = False
                    With Label19
                        .Visible = True
                        .ForeColor = System.Drawing.Color.Red
                        .Top = ScrRate * 1000
                        .Left = ScrRate2 * 1000
                        .Height = ScrRate * 300
                        .Width = ScrRate2 * 7800
                        .Text = "您的使用時間已經到期了. 您需要付費後才能繼續使用本系統 !"
                    End With
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the department choice frame with one option per department and preselects department
    ''' 1.
    ''' </summary>
    Sub DptAsk()
        Dim ChkDpt As Integer
        ' NETORSIN holds the department count starting at character 4. A five-character value
        ' gives two digits, otherwise one, so "NET12" gives 12 and "NET3" gives 3.
        If Len(Trim(NETORSIN)) = 5 Then
            DptQty = CDbl(Mid(NETORSIN, 4, 2))
        Else
            DptQty = CDbl(Mid(NETORSIN, 4, 1))
        End If
        With FramDpt
            .Visible = True
            .Text = "請選擇您要進入的部門"   '標題
            .Width = 3000 * ScrRate2
            .Left = 2800 * ScrRate2
            ' Fewer departments push the frame lower. With DptQty 2, Top is ScrRate × (600 + 3000
            ' / 2 / 2) = ScrRate × 1350. Height grows by 300 per option plus 600 for the title and
            ' border.
            .Top = ScrRate * 600 + ScrRate * 3000 / DptQty / 2
            .Height = ScrRate * 300 * DptQty + 600 * ScrRate
        End With
        ' Options are found by name inside FramDpt: ChkDpt 1 gives "Option11" and ChkDpt 10 gives
        ' "Option110". Each option sits 300 × ScrRate below the previous one.
        For ChkDpt = 1 To DptQty
            With FramDpt.Controls("Option1" & ChkDpt)
                .Visible = True
                .Left = ScrRate2 * 150
                .Top = ScrRate * 300 + ScrRate * (ChkDpt - 1) * 300
                .Height = ScrRate * 300
                .Width = ScrRate2 * 2700
                ' Captions come from DPT1 to DPT10, matched to the option's position.
                If ChkDpt = 1 Then .Text = DPT1
                If ChkDpt = 2 Then .Text = DPT2
                If ChkDpt = 3 Then .Text = DPT3
                If ChkDpt = 4 Then .Text = DPT4
                If ChkDpt = 5 Then .Text = DPT5
                If ChkDpt = 6 Then .Text = DPT6
                If ChkDpt = 7 Then .Text = DPT7
                If ChkDpt = 8 Then .Text = DPT8
                If ChkDpt = 9 Then .Text = DPT9
                If ChkDpt = 10 Then .Text = DPT10
            End With
        Next ChkDpt
        ' Department 1 is preselected, and NETORSIN is overwritten with "NET1", so the count it
        ' held is gone after this call. DptChoose is set to "1" to match the checked option.
        Option11.Checked = True
        NETORSIN = "NET1"
        DptChoose = "1"
        ' The confirm button is placed directly under the frame and shares its left edge and
        ' width.
        CmdChoDpt.Visible = True
        CmdChoDpt.Left = FramDpt.Left
        CmdChoDpt.Top = FramDpt.Top + FramDpt.Height
        CmdChoDpt.Width = FramDpt.Width
        CmdChoDpt.Height = ScrRate * 400
        CmdChoDpt.Text = "選好部門後請點此進系統 !"

    End Sub


End Class
