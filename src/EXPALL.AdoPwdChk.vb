' Prepares the lookup tables the program needs and then checks the typed user name and password
' against the user list. It opens the exchange-rate table and keeps it open behind the RsOp100
' flag, filling it with a local-currency row and a US$ row when it is empty. It fills or reads the
' four field-name captions and copies the local currency code into the first DISTLIST row. It then
' seeks the name in USERLIST and sets PwdOk, NoDisp, UserRight and the tutorial state that later
' steps read. On a trial-expired, unknown-user or wrong-password result it shows a message and
' jumps to ENDIT, skipping the rest.
Imports ADODB
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Public Sub AdoPwdChk()
        Dim FtFirstQuestion As String
        Dim Item As Integer
        ' RsOp100 stays "Y" after this block, and Rs100 and Conn100 are left open, so later calls
        ' skip the whole exchange-table setup.
        If RsOp100 <> "Y" Then
            Call ExchangeFile()
            Conn100 = New ADODB.Connection
            Rs100 = New ADODB.Recordset
            Mdb100 = OperDir & "EXCHANGE.MDB;"
            Conn100.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb100 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs100.CursorLocation = CursorLocationEnum.adUseServer
            SqlString100 = "TABLE1"
            ' The index is set before Open because Seek below needs an indexed, table-direct,
            ' server-side recordset.
            Rs100.Index = "DLR"
            Rs100.Open(SqlString100, Conn100, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp100 = "Y"
            ' An empty table gets two rows: a local-currency row at rate 1 and a US$ row at rate
            ' 30.1.
            If Rs100.RecordCount = 0 Then
                Rs100.AddNew()
                ' Text columns get "" and all other columns get 0 so no column is left null for
                ' later Trim or arithmetic.
                For Item = 0 To Rs100.Fields.Count - 1
                    If Rs100.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs100.Fields(Item).Value = ""
                    Else
                        Rs100.Fields(Item).Value = 0
                    End If
                Next
                Rs100.Update()
                ' ITMREC is the row count after the insert, so the first seeded row gets 1 and the
                ' US$ row gets 2.
                Rs100.Fields("ITMREC").Value = Rs100.RecordCount
                Rs100.Fields("RATE").Value = 1
                Rs100.Fields("SETDATE").Value = Today
                Rs100.Update()
                ' The columns were just blanked, so this test passes here. LocUseDolr is set only
                ' for the CN and TW versions; any other version keeps its earlier value, which is
                ' then copied into LOCDLR.
                If Trim(Rs100.Fields("DLRTITLE").Value) = "" Then
                    If Version = "CN" Then
                        LocUseDolr = "RMB"
                        Rs100.Fields("DLR").Value = LocUseDolr
                        Rs100.Fields("DLRTITLE").Value = "RENMINBE YEN"
                    End If
                    If Version = "TW" Then
                        LocUseDolr = "NT$"
                        Rs100.Fields("DLR").Value = LocUseDolr
                        Rs100.Fields("DLRTITLE").Value = "N. T. DOLLARS"
                    End If
                End If
                Rs100.Update()
                Rs100.AddNew()
                For Item = 0 To Rs100.Fields.Count - 1
                    If Rs100.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs100.Fields(Item).Value = ""
                    Else
                        Rs100.Fields(Item).Value = 0
                    End If
                Next
                Rs100.Update()
                Rs100.Fields("ITMREC").Value = Rs100.RecordCount
                Rs100.Fields("DLR").Value = "US$"
                Rs100.Fields("RATE").Value = 30.1
                Rs100.Fields("SETDATE").Value = Today
                Rs100.Fields("LOCDLR").Value = LocUseDolr
                If Trim(Rs100.Fields("DLRTITLE").Value) = "" Then
                    Rs100.Fields("DLRTITLE").Value = "U. S. DOLLARS"
                End If
                Rs100.Update()
            Else
                ' With existing data, only a zero US$ rate is repaired, to 28.1; a missing US$ row
                ' is left alone.
                Rs100.Requery()
                Rs100.Index = "DLR"
                Rs100.Seek("US$")
                If Rs100.EOF = False Then
                    If Rs100.Fields("RATE").Value = 0 Then
                        Rs100.Fields("RATE").Value = 28.1
                        Rs100.Update()
                    End If
                End If
            End If
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb = "C:\TOPEXP\DISTSIN.MDB;"
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs.CursorLocation = CursorLocationEnum.adUseServer
            SqlString = "DISTLIST"
            Rs.Open(SqlString, Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' Only the first DISTLIST row is touched. Its nulls are blanked by type before LOCDLR
            ' is written, and LOCDLR is read back into LocUseDolr.
            Rs.MoveFirst()
            For Item = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(Item).Value) = True Then
                    If Rs.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs.Fields(Item).Value = ""
                    Else
                        Rs.Fields(Item).Value = 0
                    End If
                End If
            Next
            Rs.Update()
            Rs.Fields("LOCDLR").Value = LocUseDolr
            Rs.Update()
            LocUseDolr = Rs.Fields("LOCDLR").Value
            Rs.Close()
            Conn.Close()
        End If
        ' Unlike the exchange table, this block sets RsOp20 back to "N" at its end, so the
        ' field-name captions are reloaded on every call.
        If RsOp20 <> "Y" Then
            Call FldsUseNameSet()
            Conn20 = New ADODB.Connection
            Rs20 = New ADODB.Recordset
            Mdb20 = OperDir & "FLDSNAME.MDB;"
            Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb20 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs20.CursorLocation = CursorLocationEnum.adUseServer
            SqlString20 = "TABLE1"
            Rs20.Index = "ITMREC"
            Rs20.Open(SqlString20, Conn20, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp20 = "Y"
            ' An empty table is seeded with four caption rows, ITMREC 1 to 4: OEM number, our
            ' number, customer number and maker number. Each row's Chinese and English captions
            ' are copied into the matching Fld...ChName and Fld...EngName variables.
            If Rs20.RecordCount = 0 Then
                Rs20.AddNew()
                For Item = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs20.Fields(Item).Value = ""
                    Else
                        Rs20.Fields(Item).Value = 0
                    End If
                Next
                Rs20.Update()
                Rs20.Update()
                Rs20.Fields("ITMREC").Value = Rs20.RecordCount
                Rs20.Fields("FLDNAME").Value = "原廠編號"
                Rs20.Fields("CHTCHS").Value = "原廠編號"
                Rs20.Fields("ENG").Value = "OEM NUMBER"
                Rs20.Update()
                FldNbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldNbrEngName = Trim(Rs20.Fields("ENG").Value)
                Rs20.AddNew()
                For Item = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs20.Fields(Item).Value = ""
                    Else
                        Rs20.Fields(Item).Value = 0
                    End If
                Next
                Rs20.Update()
                Rs20.Fields("ITMREC").Value = Rs20.RecordCount
                Rs20.Fields("FLDNAME").Value = "公司編號"
                Rs20.Fields("CHTCHS").Value = "公司編號"
                Rs20.Fields("ENG").Value = "OUR NUMBER"
                Rs20.Update()
                FldOurnbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldOurnbrEngName = Trim(Rs20.Fields("ENG").Value)
                Rs20.AddNew()
                For Item = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs20.Fields(Item).Value = ""
                    Else
                        Rs20.Fields(Item).Value = 0
                    End If
                Next
                Rs20.Update()
                Rs20.Fields("ITMREC").Value = Rs20.RecordCount
                Rs20.Fields("FLDNAME").Value = "客戶編號"
                Rs20.Fields("CHTCHS").Value = "客戶編號"
                Rs20.Fields("ENG").Value = "CUSTOMER NUMBER"
                Rs20.Update()
                FldPinbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldPinbrEngName = Trim(Rs20.Fields("ENG").Value)
                Rs20.AddNew()
                For Item = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs20.Fields(Item).Value = ""
                    Else
                        Rs20.Fields(Item).Value = 0
                    End If
                Next
                Rs20.Update()
                Rs20.Fields("ITMREC").Value = Rs20.RecordCount
                Rs20.Fields("FLDNAME").Value = "工廠編號"
                Rs20.Fields("CHTCHS").Value = "工廠編號"
                Rs20.Fields("ENG").Value = "MAKER NUMBER"
                Rs20.Update()
                FldFctynbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldFctynbrEngName = Trim(Rs20.Fields("ENG").Value)
            Else
                ' Existing rows are read in ITMREC index order. The first four rows must be the
                ' four captions in the seeding order, because each MoveNext is assumed to land on
                ' the next caption with no EOF check.
                Rs20.Requery()
                Rs20.Index = "ITMREC"
                Rs20.MoveFirst()
                FldNbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldNbrEngName = Trim(Rs20.Fields("ENG").Value)
                Rs20.MoveNext()
                FldOurnbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldOurnbrEngName = Trim(Rs20.Fields("ENG").Value)
                Rs20.MoveNext()
                FldPinbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldPinbrEngName = Trim(Rs20.Fields("ENG").Value)
                Rs20.MoveNext()
                FldFctynbrChName = Trim(Rs20.Fields("CHTCHS").Value)
                FldFctynbrEngName = Trim(Rs20.Fields("ENG").Value)
            End If
            Rs20.Close()
            Rs20 = Nothing
            Conn20.Close()
            Conn20 = Nothing
            RsOp20 = "N"
            ' Same first-row DISTLIST step as in the exchange block, so LOCDLR is refreshed even
            ' when only the captions were loaded.
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb = "C:\TOPEXP\DISTSIN.MDB;"
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs.CursorLocation = CursorLocationEnum.adUseServer
            SqlString = "DISTLIST"
            Rs.Open(SqlString, Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            Rs.MoveFirst()
            For Item = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(Item).Value) = True Then
                    If Rs.Fields(Item).Type = DataTypeEnum.adVarWChar Then
                        Rs.Fields(Item).Value = ""
                    Else
                        Rs.Fields(Item).Value = 0
                    End If
                End If
            Next
            Rs.Update()
            Rs.Fields("LOCDLR").Value = LocUseDolr
            Rs.Update()
            LocUseDolr = Rs.Fields("LOCDLR").Value
            Rs.Close()
            Conn.Close()
        End If
        BtnEnter.Visible = False
        ' Item 0 and 1 give the names "Label110"/"Text10" and "Label111"/"Text11", which hides the
        ' login prompt and the name and password boxes.
        For Item = 0 To 1
            Me.Controls("Label1" & Item + 10).Visible = False
            Me.Controls("Text1" & Item).Visible = False
        Next
        Label112.Visible = False
        Label113.Visible = False
        ' When ConOPUser is not "Y", ExpUserList runs and a new Conn21 is opened. Otherwise the
        ' existing Conn21 is reused and only a new Rs21 is created.
        If ConOPUser <> "Y" Then
            Call ExpUserList()
        End If
        If ConOPUser <> "Y" Then
            Conn21 = New ADODB.Connection
            Rs21 = New ADODB.Recordset
            Mdb21 = AlldtaDir & "EXPALL.MDB;"
            SqlString21 = "USERLIST"
            Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb21 & " Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
        Else
            Rs21 = New ADODB.Recordset
            Mdb21 = AlldtaDir & "EXPALL.MDB;"
            SqlString21 = "USERLIST"
        End If
        Rs21.CursorLocation = CursorLocationEnum.adUseServer
        Rs21.Open(SqlString21, Conn21, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' An empty user list gets one user "USER" with a blank password and CLASS 999. The message
        ' tells the operator to note this default login and reset it soon. PwdOk is not set in
        ' this branch, so the check at the end uses whatever value it already holds.
        If Rs21.RecordCount = 0 Then
            Rs21.Requery()
            Rs21.Index = "USERNAME"
            Rs21.AddNew()
            Rs21.Fields("ITMREC").Value = 1
            Rs21.Fields("USERNAME").Value = "USER"
            Rs21.Fields("PWD").Value = ""
            Rs21.Fields("CLASS").Value = 999
            Rs21.Fields("DEPT").Value = 1
            Rs21.Fields("MARK").Value = ""
            Rs21.Fields("EXTRA").Value = 0
            Rs21.Update()
            UserRight = Rs21.Fields("CLASS").Value
            MsgBox("使用者尚未設定, 請立刻記下系統預設使用者為 USER  不用密碼 !! 進系統後請儘速重設使用者及密碼 !!")
            Call UserChk()
        Else
            Rs21.Requery()
            Rs21.Index = "USERNAME"
            ' Text10 holds the user name. Seek uses the USERNAME index, and EOF after it means no
            ' match.
            Call Rs21.Seek(Text10.Text)
            If Rs21.EOF = False Then
                UserRight = Rs21.Fields("CLASS").Value
                ' A null password is stored as "" so an empty Text11 matches a user who has no
                ' password.
                If IsDBNull(Rs21.Fields("PWD").Value) = True Then
                    Rs21.Fields("PWD").Value = ""
                    Rs21.Update()
                End If
                ' FtFirstQuestion encodes two checks: the first letter is whether the user was
                ' found and the second is whether the password matched. "YY" means both passed,
                ' "YN" means a wrong password and "NN" means an unknown user.
                If Rs21.Fields("PWD").Value = Text11.Text Then
                    If Trim(Rs21.Fields("MARK").Value) = "*" Then
                        FtFirstQuestion = "YY"
                        NoDisp = "Y"
                    Else
                        FtFirstQuestion = "YY"
                        NoDisp = "N"
                    End If
                Else
                    FtFirstQuestion = "YN"
                End If
            Else
                FtFirstQuestion = "NN"
            End If
            PwdOk = "Y"
            ' NoDisp is assigned only on a password match; otherwise it keeps its earlier value.
            ' It is tested before the unknown-user and wrong-password cases. When it is "Y", every
            ' user row gets MARK "*", a trial-period-exceeded message is shown and the method
            ' ends.
            If NoDisp = "Y" Then
                PwdOk = "N"
                Rs21.MoveFirst()
                While Rs21.EOF = False
                    Rs21.Fields("MARK").Value = "*"
                    Rs21.Update()
                    Rs21.MoveNext()
                End While
                Rs21.Close()
                Conn21.Close()
                MsgBox("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!")
                GoTo ENDIT
            End If
            ' An unknown user gets a not-a-valid-user message, and a wrong password gets an
            ' incorrect-password message. Both close Rs21 and Conn21 and leave PwdOk "N".
            If FtFirstQuestion = "NN" Then
                PwdOk = "N"
                Rs21.Close()
                Conn21.Close()
                MsgBox("你不是本系統的合法使用者, 無法使用本系統 !!")
                GoTo ENDIT
            End If
            If FtFirstQuestion = "YN" Then
                PwdOk = "N"
                Rs21.Close()
                Conn21.Close()
                MsgBox("你輸入的密碼不對, 無法使用本系統 !!")
                GoTo ENDIT
            End If
        End If
        If PwdOk = "Y" Then
            ' When EXTEND is "Y", a notice is shown about the new interactive tutorial, the open
            ' enterprise trial and the 30-day trial period.
            If EXTEND = "Y" Then
                MsgBox("為了讓您能了解 貿易尖兵.Net 的運作與觀念, 我們新增了互動式的教學系統 !" & vbCrLf & "我們也開放了企業版供您試用 ! 並將試用期增為 30 天 !! 新功能還在增建中 !! " & vbCrLf)
            End If
            ' Outside the "BIG" mode TutorStatus is not assigned here. ChKA000Title is skipped for
            ' the "NOTE" and "LOCAL" GoVer values.
            If NETORSIN <> "BIG" Then
                If GoVer <> "NOTE" And GoVer <> "LOCAL" Then
                    Call ChKA000Title()
                End If
                Call ChkUserRight()
            Else
                Call ChkUserRight()
                ' In "BIG" mode an expired DayOver sets PwdOk and TutorStatus to "X"; otherwise
                ' the tutorial is on.
                If DayOver = "Y" Then
                    PwdOk = "X"
                    TutorStatus = "X"
                Else
                    TutorStatus = "Y"
                End If
            End If
            If TutorStatus = "Y" Then
                ' The help text explains that the tutorial can be closed with its button. It
                ' advises using the standalone version on one computer and the network version on
                ' two or more.
                HelpProvider1.SetHelpString(Me, "在教學系統中, 你也可以點 [關閉教學系統] 那個按鈕自己來操作 !" & vbCrLf &
                "等你有了基本的概念之後, 才真正開始去單機版或網路版操作, 如果你只有一台電腦,  " & vbCrLf &
                "就用單機版. 如果有兩台以上的電腦都要操作本系統, 就要用網路版 !" & vbCrLf &
                "本系統的做法跟傳統的做法是不一樣的 !! 資料越多, 就越能顯現出效能 !!")
            End If
            If TutorStatus = "X" Or GoToTutor = "DIRECT" Then
                ' The target point is 10 pixels inside CmdDoBig's top-left corner, converted to
                ' screen coordinates.
                pt01.X = CmdDoBig.Left + 10
                pt01.Y = CmdDoBig.Top + 10
                pts1 = PointToScreen(pt01)
                Screen1 = System.Windows.Forms.Screen.GetBounds(pts1)
                ' mouse_event absolute coordinates run from 0 to 65535 across the screen. For
                ' example, pixel X 960 on a screen 1920 wide gives 960*65535/1920 = 32767.5.
                x1 = pts1.X * 65535 / Screen1.Width
                y1 = pts1.Y * 65535 / Screen1.Height
                ' The flags combine absolute move, left button down and left button up, which
                ' moves the pointer and clicks CmdDoBig for the user.
                Call mouse_event(&H8000 Or &H4 Or &H2 Or &H1, x1, y1, 0, 0)
            End If

        Else
        End If
' Every failed login jumps here after closing Rs21 and Conn21. The success path falls through with
' them left open.
ENDIT:
    End Sub
End Class
