' Builds the form's start screen and runs its sign-in. On load the form sizes itself from the
' screen's working area and computes the ScrRate, ScrRate2 and FontRate factors that every later
' layout call multiplies by. It then hides all menu and input controls through ControlHide,
' creates the working folders, runs the key and trial checks and shows two mode buttons. MainForm,
' reached after a mode button is clicked, hides the controls again, writes the footer labels, and
' then either asks for registration or goes on through MainForm2. UserChk lays out the name and
' password boxes, Text10_KeyDown moves between them using T1, and AdoPwdChk checks the typed pair
' against the USERLIST table, adding a default user when the table is empty.
Partial Public Class CMBALL
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Resets the form to its bare state: the menu buttons get a bold font sized FontRate * 9 and
    ''' most are disabled, while the numbered labels, text boxes, department options and mode
    ''' buttons are hidden. FontRate must already hold a value, which is why CMBALL_Load computes it
    ''' before calling this.
    ''' </summary>
    Public Sub ControlHide()
        CmdUnDirectExpStm.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdUnDirectExpStm.ForeColor = Color.Blue
        CmdUnDirectExpStm.Enabled = False

        CmdMaStm.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdMaStmA2.Enabled = False ' 先隱藏起來, MaStmProcA2完成處理時再顯見.
        CmdMaStmA4.Enabled = False ' 先隱藏起來, MaStmProcA4完成處理時再顯見.

        CmdPrStm.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdPrStm.Enabled = False ' 先隱藏起來, 完成處理時再顯見.

        CmdMaPu.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)

        CmdStk.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdStk.Enabled = False ' 先隱藏起來, 完成MenuSel1選項時再顯見.

        CmdPay.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)

        CmdPkg.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdPkg.Enabled = False

        CmdStat.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdStat.Enabled = False ' 先隱藏起來, 完成MenuSel4選項時再顯見.

        CmdSysSet.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdSysSet.Enabled = False ' 先隱藏起來, 完成MenuSel5選項時再顯見.

        CmdExit.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)

        For I As Double = 0 To 15
            If I <= 6 Then
                Me.Controls("Text1" & I).Visible = False
                Me.Controls("Text1" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            End If
            If I <= 10 Then
                ' The Option controls are looked up in FramDpt.Controls rather than Me.Controls
                ' because they sit inside that frame.
                FramDpt.Controls("Option1" & I).Visible = False
                FramDpt.Controls("Option1" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            End If
            Me.Controls("Label1" & I).Visible = False
            Me.Controls("Label1" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            If I <= 0 Then
                Me.Controls("LblExp" & I).Visible = False          ' 目錄名隱藏
                Me.Controls("LblExp" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            End If
        Next

        CmdSin.Visible = False
        CmdSin.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdSin.TabIndex = 0
        CmdSin.TabStop = False

        CmdNet.Visible = False
        CmdNet.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdNet.TabIndex = 0
        CmdNet.TabStop = False

        CmdNoteBook.Visible = False
        CmdNoteBook.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdNoteBook.TabIndex = 0
        CmdNoteBook.TabStop = False

        CmdBig.Visible = False
        CmdBig.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        CmdBig.TabIndex = 0
        CmdBig.TabStop = False

        FramDpt.Visible = False
        FramDpt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)

        ' The blocks from here on use FontRate * 10 instead of 9, so these buttons come out one
        ' step larger than the menu buttons.
        CmdExtend.Visible = False
        CmdExtend.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        CmdExtend.TabIndex = 0
        CmdExtend.TabStop = False

        CmdChgVer.Visible = False
        CmdChgVer.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        CmdChgVer.TabIndex = 0
        CmdChgVer.TabStop = False

        CmdTfrBuy.Visible = False
        CmdTfrBuy.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        CmdTfrBuy.TabIndex = 0
        CmdTfrBuy.TabStop = False

        CmdCardBuy.Visible = False
        CmdCardBuy.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        CmdCardBuy.TabIndex = 0
        CmdCardBuy.TabStop = False

        CmdBig.Visible = False
        CmdBig.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        CmdBig.TabIndex = 0
        CmdBig.TabStop = False

        BtnLocal.Visible = False
        BtnLocal.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        BtnLocal.TabIndex = 0
        BtnLocal.TabStop = False

        BtnVm.Visible = False
        BtnVm.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        BtnVm.TabIndex = 0
        BtnVm.TabStop = False
    End Sub

    Public Sub Aaa()
    End Sub
    Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        MyBase.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Layout works on a virtual grid of 9600 columns by 7200 rows: ScrRate turns grid rows into
    ''' pixels and ScrRate2 turns grid columns into pixels. For a 1920 x 1040 working area, ScrRate
    ''' is 1040 / 7200 ≈ 0.144 and ScrRate2 is 0.2, so a control at grid column 3000 lands at pixel
    ''' 600.
    ''' </summary>
    Private Sub CMBALL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.Default
        Me.AutoSize = False
        Me.AutoScroll = True
        ScrRate = My.Computer.Screen.WorkingArea.Height / 7200
        ScrRate2 = My.Computer.Screen.WorkingArea.Width / 9600
        ' FontRate follows the width on near-square screens and the height on wide ones. For 1280
        ' x 1024, (1024 + 40) / 1280 ≈ 0.83 ≥ 0.75, which gives 1280 * 15 / 9600 * 0.8 = 1.6 and a
        ' 9-unit font of 14.4. For 1920 x 1040 the ratio is 0.5625, which gives 1040 * 15 / 7200 ≈
        ' 2.17 and a font of about 19.5.
        If ((My.Computer.Screen.WorkingArea.Height + 40) / My.Computer.Screen.WorkingArea.Width) >= 0.75 Then
            FontRate = (My.Computer.Screen.WorkingArea.Width * 15 / 9600) * 0.8
        Else
            FontRate = (My.Computer.Screen.WorkingArea.Height * 15 / 7200)
        End If
        HNOrate = 1
        WNOrate = 1
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        ' The height is 8000 grid rows against the 7200 that fill the working area, so the form is
        ' about 11% taller than that area; the width equals the working-area width exactly.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600

        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        ' ControlHide reads FontRate, so this call has to follow the rate calculation above.
        Call ControlHide()
        ' Dir with the Directory attribute returns an empty string when nothing by that name
        ' exists, and that triggers MkDir. Each parent folder is checked before its child, so the
        ' nested path is built one level at a time.
        If Trim(Dir("C:\TOPEXP", FileAttribute.Directory)) = "" Then MkDir("C:\TOPEXP")
        If Trim(Dir("C:\TOPEXP\OPERATE", FileAttribute.Directory)) = "" Then MkDir("C:\TOPEXP\OPERATE")
        If Trim(Dir("C:\TOPEXP\OPERATE\ALLDATA", FileAttribute.Directory)) = "" Then MkDir("C:\TOPEXP\OPERATE\ALLDATA")
        If Trim(Dir("C:\ProgramData", FileAttribute.Directory)) = "" Then MkDir("C:\ProgramData")
        If Trim(Dir("C:\ProgramData\Temp", FileAttribute.Directory)) = "" Then MkDir("C:\ProgramData\Temp")
        PSWD = "<PSWD_PLACEHOLDER>"
        ' SOFTTYPE = "MFA" later makes AdoPwdChk open CMBALL.MDB and CallAboutFile open
        ' ABOUTMFA.MDB instead of their other choices.
        SOFTTYPE = "MFA"
        Version = "TW"
        ' As in EXPALL_Load: the key and trial record (ABOUTMFA.MDB) is made or read, then checked.
        CreateKey()
        DistFile()
        ' GetPcKey reads the stored key, downloads the matching record and compares the two; it
        ' runs only when Mkey holds something after the calls above.
        If Trim(Mkey) <> "" Then GetPcKey()
        ChkHdNbrExpiryDate()
        ' The mode buttons as EXPALL_Load lays them out.
        CmdSin.Visible = True
        ' CmdSin starts at column 1200 and is 1800 wide, so it ends at 3000, where CmdNet begins;
        ' the two buttons sit edge to edge on row 6000.
        CmdSin.Top = ScrRate * 6000
        CmdSin.Left = ScrRate2 * 1200
        CmdSin.Height = ScrRate * 600
        CmdSin.Width = ScrRate2 * 1800
        CmdSin.Text = "點此進入單機版"
        CmdNet.Visible = True
        CmdNet.Top = ScrRate * 6000
        CmdNet.Left = ScrRate2 * 3000
        CmdNet.Height = ScrRate * 600
        CmdNet.Width = ScrRate2 * 1800
        CmdNet.Text = "點此進入網路版"
    End Sub
    ''' <summary>
    ''' Rebuilds the screen once a mode has been chosen. ControlHide clears whatever the load step
    ''' or an earlier pass left showing, FirstTime runs, and BUILD is set to "Y" before DistFile
    ''' runs again. The footer labels are drawn before the registration-or-login branch.
    ''' </summary>
    Public Sub MainForm()
        Call ControlHide()
        Call FirstTime()

        BUILD = "Y"
        DistFile()
        Label10.Visible = True
        ' The footer rows are 350 tall at rows 5500 and 5850, so the second row starts where the
        ' first ends; the three columns start at 0, 2500 and 5500.
        Label10.Left = ScrRate2 * 0
        Label10.Top = ScrRate * 5500
        Label10.Height = ScrRate * 350
        Label10.Width = ScrRate2 * 2500
        Label10.Text = "範例貿易公司"

        Label11.Visible = True
        Label11.Left = ScrRate2 * 0
        Label11.Top = ScrRate * 5850
        Label11.Height = ScrRate * 350
        Label11.Width = ScrRate2 * 2500
        Label11.Text = "示範商行"
        ' When TST is "Y" the middle column (Label12 and Label13) stays hidden and only the two
        ' outer columns are shown.
        If TST = "Y" Then
        Else
            Label12.Visible = True
            Label12.Left = ScrRate2 * 2500
            Label12.Top = ScrRate * 5500
            Label12.Height = ScrRate * 350
            Label12.Width = ScrRate2 * 2500
            Label12.Text = "電話: 02-0000-0000"

            Label13.Visible = True
            Label13.Left = ScrRate2 * 2500
            Label13.Top = ScrRate * 5850
            Label13.Height = ScrRate * 350
            Label13.Width = ScrRate2 * 2500
            Label13.Text = "傳真: 02-0000-0001"
        End If
        Label14.Visible = True
        Label14.Left = ScrRate2 * 5500
        Label14.Top = ScrRate * 5500
        Label14.Height = ScrRate * 350
        Label14.Width = ScrRate2 * 4500
        Label14.Text = "E-MAIL: service@vendor.example"

        Label15.Visible = True
        Label15.Left = ScrRate2 * 5500
        Label15.Top = ScrRate * 5850
        Label15.Height = ScrRate * 350
        Label15.Width = ScrRate2 * 4500
        Label15.Text = "網站: https://www.vendor.example"
        ' As in EXPALL.MainForm: an expired trial or a key from another machine gets the expiry notice, not the login.
        If DayOver = "Y" Or HdWrong = "Y" Then
            RequestReg()
        Else
            Call MainForm2()
        End If
        T1 = 0                                            ' 設定錯誤時視窗指標從0開始作用
    End Sub
    ''' <summary>
    ''' Chooses the route to the password check from GoVer and NETORSIN. On the first pass DptBgn is
    ''' unset, so it becomes "Y" and Option11 is pre-selected; later passes keep the existing value
    ''' and selection. In VB a String compared with Nothing is also equal to an empty string, so an
    ''' empty DptBgn counts as unset as well.
    ''' </summary>
    Public Sub MainForm2()
        If DptBgn = Nothing Then
            DptBgn = "Y"
            Option11.Checked = True
        Else
            DptBgn = DptBgn
        End If
        ' NET and NOTE modes need a network host. A NETORSIN of "SIN" means none is set, so the
        ' user is sent to the path setting and End stops the whole program. "NET1" fixes the
        ' department to 1, and any other value asks for the department through DptAsk.
        If GoVer = "NET" Or GoVer = "NOTE" Then
            If NETORSIN = "SIN" Then
                MsgBox("您的網路主機尚未設定好, 請到 [系統] 功能中的[區域網路版路徑設定] 功能中去設定 !!")
                End
            Else
                If NETORSIN = "NET1" Then
                    DptChoose = "1"
                    ' Both branches on TST call FstPwChk, so TST makes no difference at this
                    ' point.
                    If TST = "Y" Then
                        FstPwChk()
                    Else
                        FstPwChk()
                    End If
                Else
                    Call DptAsk()
                End If
            End If
        Else
            If TST = "Y" Then
                FstPwChk()
            Else
                FstPwChk()
            End If
        End If
    End Sub
    Public Sub SharePath()
    End Sub
    ''' <summary>
    ''' In BIG mode the prompt is skipped: the name is filled with USER and the password left blank,
    ''' which is the default account AdoPwdChk adds, and the check runs at once. Otherwise two
    ''' label-and-box rows are laid out and focus goes to the name box, which matches T1 = 0 in
    ''' Text10_KeyDown.
    ''' </summary>
    Public Sub UserChk()
        If NETORSIN = "BIG" Then
            With Text10
                .Text = "USER"
            End With
            With Text11
                .Text = ""
            End With
            Call AdoPwdChk()
        Else
            Label110.Visible = True
            ' Each row is 400 high, so the password row at 2100 starts directly below the name row
            ' at 1700. The labels span columns 1500 to 3500, and the boxes start at 3500.
            Label110.Top = (1700 * ScrRate)
            Label110.Left = (1500 * ScrRate2)
            Label110.Height = (400 * ScrRate)
            Label110.Width = (2000 * ScrRate2)
            Label110.Text = "請輸入使用者名稱"

            Text10.Visible = True
            Text10.BorderStyle = BorderStyle.FixedSingle
            Text10.Top = (1700 * ScrRate)
            Text10.Left = (3500 * ScrRate2)
            Text10.Height = (400 * ScrRate)
            Text10.Width = (2000 * ScrRate2)
            Text10.MaxLength = 15
            Text10.Text = ""

            Label111.Visible = True
            Label111.Top = (2100 * ScrRate)
            Label111.Left = (1500 * ScrRate2)
            Label111.Height = (400 * ScrRate)
            Label111.Width = (2000 * ScrRate2)
            Label111.Text = "請輸入使用者密碼"

            Text11.Visible = True
            Text11.BorderStyle = BorderStyle.FixedSingle
            Text11.Top = (2100 * ScrRate)
            Text11.Left = (3500 * ScrRate2)
            Text11.Height = (400 * ScrRate)
            Text11.Width = (2000 * ScrRate2)
            Text11.MaxLength = 15
            Text11.Text = ""
            ' Chr(42) is the asterisk, which is shown in place of each typed password character.
            Text11.PasswordChar = Chr(42)

            Label112.Visible = True
            Label112.Top = (1700 * ScrRate)
            ' The hint labels are placed at the box's computed right edge rather than at a grid
            ' value, so they stay flush with it at any ScrRate2.
            Label112.Left = Text10.Left + Text10.Width
            Label112.Height = (400 * ScrRate)
            Label112.Width = (4000 * ScrRate2)
            Label112.Font = New Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            Label112.Text = "如果您從未設定過使用者, 請輸入 USER "

            Label113.Visible = True
            Label113.Top = (2100 * ScrRate)
            Label113.Left = Text11.Left + Text11.Width
            Label113.Height = (400 * ScrRate)
            Label113.Width = (4000 * ScrRate2)
            Label113.Font = New Font("細明體", CSng(FontRate * 8), FontStyle.Bold)
            Label113.Text = "不用密碼, 直接按 Enter 鍵 或 PageDown 鍵"
            Text10.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shared by both boxes. T1 records which box is current (0 for Text10, 1 for Text11), and the
    ''' arrow and Enter keys rely on it staying in step with the real focus. Up always ends on
    ''' Text10 and Down on Text11. Enter in the name box moves to the password box; Enter in the
    ''' password box submits unless the name is blank, which sends focus back. PageDown submits from
    ''' either box at once, even with a blank name.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Up Then
            If T1 = 0 Then
                Me.Controls("Text1" & T1).Focus()
                T1 = 0
            End If
            If T1 = 1 Then
                Me.Controls("Text1" & T1 - 1).Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            ' With T1 = 0 the first block moves to Text11 and raises T1 to 1, so the next If also
            ' matches and focuses Text11 again; the end state is the same.
            If T1 = 0 Then
                Me.Controls("Text1" & T1 + 1).Focus()
                T1 = T1 + 1
            End If
            If T1 = 1 Then
                Me.Controls("Text1" & T1).Focus()
                T1 = T1
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            If T1 = 0 Then
                Text11.Focus()
                T1 = 1
            Else
                If Trim(Text10.Text) = "" Then
                    Text10.Focus()
                    T1 = 0
                Else
                    Call AdoPwdChk()
                End If
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
            Call AdoPwdChk()
        End If
    End Sub
    ''' <summary>
    ''' Checks Text10 and Text11 against the USERLIST table, sets PwdOk, and ends the program on any
    ''' refusal. PwdOkA holds two flags: the first letter says whether the name was found, the
    ''' second whether the password matched, giving "YY", "YN" or "NN". A matched user whose MARK is
    ''' "*" sets NoDisp to "Y", which is treated as an expired trial.
    ''' </summary>
    Public Sub AdoPwdChk()
        Dim PwdOkA As String
        Dim Dn As Integer
        ' Dn values 0 and 1 reach Label110/Label111 and Text10/Text11, the prompt built by
        ' UserChk.
        For Dn = 0 To 1
            Me.Controls("Label1" & Dn + 10).Visible = False
            Me.Controls("Text1" & Dn).Visible = False
        Next
        Label112.Visible = False
        Label113.Visible = False
        If ConOPUser = "Y" Then
        Else
            ' ExpUserList runs only while ConOPUser is not "Y". ConOPUser is tested again right
            ' after, so the value it holds at that point decides which branch below runs.
            ExpUserList()
        End If
        If ConOPUser = "Y" Then ' 已開啟過資料庫儘量用同一個資料庫, 除非有結束再作業過,或是改動資料庫指定方式.
            Rs = New ADODB.Recordset
            If SOFTTYPE = "MFA" Then
                Mdb = AlldtaDir & "CMBALL.MDB;"
            Else
                Mdb = AlldtaDir & "EXPALL.MDB;"
            End If
            SqlString = "USERLIST"
        Else
            ' A connection left open from an earlier pass is closed before a new one replaces it
            ' in ConnUser.
            If ConnUser IsNot Nothing AndAlso ConnUser.State = ADODB.ObjectStateEnum.adStateOpen Then ConnUser.Close()
            ConnUser = New ADODB.Connection
            Rs = New ADODB.Recordset
            If SOFTTYPE = "MFA" Then
                Mdb = AlldtaDir & "CMBALL.MDB;"
            Else
                Mdb = AlldtaDir & "EXPALL.MDB;"
            End If
            SqlString = "USERLIST"
            ' Mdb already ends with ";", which closes the Data Source part of the connection
            ' string.
            ConnUser.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=<DB_PASSWORD_PLACEHOLDER>;")
        End If
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The table is opened directly by name with a keyset cursor and optimistic locking, so
        ' that rows can be added and updated and the USERNAME index can be set for Seek.
        Rs.Open(SqlString, ConnUser, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        Rs.Requery()
        ' An empty table gets one default account: USER with a blank password, CLASS 999 and DEPT
        ' 1. UserChk then shows the prompt again so the user can log in with it; PwdOk is not
        ' assigned on this path.
        If Rs.RecordCount = 0 Then
            Rs.Requery()
            Rs.Index = "USERNAME"
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = 1
            Rs.Fields("USERNAME").Value = "USER"
            Rs.Fields("PWD").Value = ""
            Rs.Fields("CLASS").Value = 999
            Rs.Fields("DEPT").Value = 1
            Rs.Fields("MARK").Value = ""
            Rs.Fields("EXTRA").Value = 0
            Rs.Update()
            UserRight = Rs.Fields("CLASS").Value
            MsgBox("使用者尚未設定, 請立刻記下系統預設使用者為 USER  不用密碼 !! 進系統後請儘速重設使用者及密碼 !!")
            UserChk()
        Else
            Rs.Requery()
            Rs.Index = "USERNAME"
            ' adSeekFirstEQ positions on the first row whose USERNAME equals the typed name; EOF
            ' afterwards means no such user exists.
            Rs.Seek(Text10.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs.EOF = False Then
                UserRight = Rs.Fields("CLASS").Value
                ' A null PWD is stored as an empty string, so the comparison below can match a
                ' blank password box.
                If IsDBNull(Rs.Fields("PWD").Value) Then
                    Rs.Fields("PWD").Value = ""
                    Rs.Update()
                End If
                If Rs.Fields("PWD").Value = Text11.Text Then
                    If Trim(Rs.Fields("MARK").Value) = "*" Then
                        PwdOkA = "YY"
                        NoDisp = "Y"
                    Else
                        PwdOkA = "YY"
                        NoDisp = "N"
                    End If
                Else
                    PwdOkA = "YN"
                End If
            Else
                PwdOkA = "NN"
            End If
            PwdOk = "Y"
            ' On an expired-trial match, every user row is marked with "*", so any later login
            ' under any name lands here too. The recordset and connection are closed before the
            ' message because End stops the process straight after it.
            If NoDisp = "Y" Then
                PwdOk = "N"
                Rs.MoveFirst()
                Do Until Rs.EOF
                    Rs.Fields("MARK").Value = "*"
                    Rs.Update()
                    Rs.MoveNext()
                Loop
                Rs.Close()
                ConnUser.Close()
                MsgBox("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!")
                End
            Else
                ' An unknown name and a wrong password both close the data and end the program,
                ' each with its own message; no retry is offered.
                If PwdOkA = "NN" Then
                    PwdOk = "N"
                    Rs.Close()
                    ConnUser.Close()
                    MsgBox("你不是本系統的合法使用者, 無法使用本系統 !!")
                    End
                Else
                    If PwdOkA = "YN" Then
                        PwdOk = "N"
                        Rs.Close()
                        ConnUser.Close()
                        MsgBox("你輸入的密碼不對, 無法使用本系統 !!")
                        End
                    End If
                End If
            End If
        End If
        ' Only a passed check reaches ChkUserRight; in BIG mode, TutorStatus on ExpBrarorexA is
        ' also set to "Y".
        If PwdOk = "Y" Then
            If NETORSIN = "BIG" Then
                ChkUserRight()
                ExpBrarorexA.TutorStatus = "Y"
            Else
                ChkUserRight()
            End If
        End If
    End Sub
End Class
