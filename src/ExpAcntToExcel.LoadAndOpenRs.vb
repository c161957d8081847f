' Sets up a shipment payment form and opens password-protected Jet databases through paired ADODB
' Connection and Recordset globals. Each opened slot is marked by its RsOp flag set to "Y", and
' CloseRsConn closes the flagged slots before the form returns to EXPALL. On load, PRTFORM and
' Para select either the combined-batch path (CmbRcChoose) or the PIRECORD list opened by
' CallPiQtRcdFile. OpenRs3 and OpenRs4 open a per-PI database whose path comes from PINO and
' folder globals, after a helper has prepared the file. Pressing Enter in number box 4 seeks a
' starting record and redraws the list from it.
Imports ADODB
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    Private Sub ExpAcntToExcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        g = Pic1.CreateGraphics

        ' FormBgn is "Y" only for the ControlHide call and is returned to "N" straight after it.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        ' Clearing RsOp1 to RsOp10 marks those slots as not open, so CloseRsConn skips them until
        ' an Open routine sets "Y". RsOp27 is not cleared here.
        RsOp1 = "" : RsOp2 = "" : RsOp3 = ""
        RsOp4 = "" : RsOp5 = "" : RsOp6 = "" : RsOp7 = ""
        RsOp8 = "" : RsOp9 = "" : RsOp10 = ""
        ' Vertical values are scaled by ScrRate and horizontal ones by ScrRate2. For example, a
        ' height of 7200 units becomes ScrRate * 7200. The position works out to 0,0.
        Me.Top = ScrRate * 0 : Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        MTN = "N"
        ' Both PI folders start at DistDir. OpenRs3 builds its paths from NewPiDir.
        OldPiDir = DistDir
        NewPiDir = DistDir
        ListChg = "1"
        If PRTFORM = "NOUSE" Then

        End If

        ' Any Para other than "CMB" is forced to "NOCMB", so TxtNbr_KeyDown later searches Rs2
        ' rather than Rs27.
        If PRTFORM = "CAC" Then
            If Para = "CMB" Then
                Text = "工廠出貨貨款計算 [多批裝箱單合併在一起算貨款] "
                CmbRcChoose()
            Else
                Para = "NOCMB"
                Text = "工廠出貨貨款計算"
                CallPiQtRcdFile()
            End If
        End If

        ' Para "PAY" also takes the Rs2 branch in TxtNbr_KeyDown, because that branch is chosen
        ' whenever Para is not "CMB".
        If PRTFORM = "PAY" Then
            Text = "工廠出貨貨款入帳"
            Para = "PAY"
            CallPiQtRcdFile()
        End If

    End Sub
    Private Sub CmdEnd_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
    ''' <summary>
    ''' Closes each recordset before its connection, then clears the flag, so a second call leaves
    ''' that slot alone. Only slots 1 to 10 and 27 are checked.
    ''' </summary>
    Sub CloseRsConn()

        If RsOp1 = "Y" Then
            Rs1.Close()
            Conn1.Close()
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If
        If RsOp27 = "Y" Then
            Rs27.Close()
            Conn27.Close()
            RsOp27 = ""
        End If
    End Sub
    ''' <summary>
    ''' OpenRs3 sets OPIDIR, OperDir and TblName before calling AdoPiFile, then opens PINO's
    ''' database. For example, NewPiDir "D:\X\" with PINO " A1 " gives Mdb3
    ''' "D:\X\OPERATE\PI-FILE\A1.MDB;".
    ''' </summary>
    Sub OpenRs3()

        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        TblName = "TABLE1"

        Call AdoPiFile()

        ' The trailing ";" ends the Data Source value, so the password property can follow it
        ' directly in the connection string.
        Mdb3 = OPIDIR & Trim(PINO) & ".MDB" & ";"
        Conn3 = New Connection
        Rs3 = New Recordset
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
        Mdb3 & "Jet OLEDB:Database Password=" & _
        PSWD & ";", "", "", -1)

        ' Recordset.Index and Seek require a server-side cursor and a table opened directly. Here
        ' the options are 512 (adCmdTableDirect), keyset cursor 1 and optimistic lock 3. The index
        ' is set before Open.
        Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        SqlString3 = "TABLE1"
        Rs3.Index = "ITMREC"
        Rs3.Open(SqlString3, Conn3, 1, 3, 512)
        RsOp3 = "Y"

    End Sub
    Sub OpenRs4OLD()

        ' The combined invoice folder is chosen when either PIQT or Para is "CMB". CC holds "CMB"
        ' only while AdoInFile runs.
        If PIQT = "CMB" Or Para = "CMB" Then
            TblName = "TABLE1"
            CC = "CMB"
            ExpOdrToHistory.AdoInFile()
            CC = ""
            Mdb4 = ExpCmbInvDir & PINO & ".MDB" & ";"
        Else
            TblName = "TABLE1"
            ExpOdrToHistory.AdoInFile()
            Mdb4 = ExpInvDir & PINO & ".MDB" & ";"
        End If

        Conn4 = New Connection
        Rs4 = New Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & _
                    "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"

    End Sub
    ''' <summary>
    ''' OPINO keeps the PI number and KillMdb is set on ExpOdrToHistory before any AdoInFile call.
    ''' The database path then depends on three things: PIQT "CMB" or not, PRTFORM SASOPK or SASOINV
    ''' (the MORE folders), and an ST-type CaseType. CC and CC1 are set around AdoInFile to tell it
    ''' which variant to prepare.
    ''' </summary>
    Sub OpenRs4()
        OPINO = PINO
        ExpOdrToHistory.KillMdb = "Y"

        If PIQT = "CMB" Then
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                CC = "CMB"
                ' Dir$ with vbDirectory returns an empty string when the folder is absent, and
                ' only then is it created.
                If Trim(Dir$(DistDir & "SHIPPING\MOREINVOCMB", vbDirectory)) = "" Then
                    MkDir(DistDir & "SHIPPING\MOREINVOCMB")
                End If
                CC1 = "MORE"
                ExpOdrToHistory.AdoInFile()
                CC1 = ""
                Mdb4 = MoreInvCmbDir & PINO & ".MDB" & ";"
            Else
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then

                    CC = "CMB" : CC1 = "ST"
                    TblName = "TABLE1"
                    ExpOdrToHistory.AdoInFile()
                    CC = ""
                    Mdb4 = CmbInvDir & PINO & ".MDB" & ";"

                Else
                    CC = "CMB"
                    TblName = "TABLE1"
                    ExpOdrToHistory.AdoInFile()
                    CC = ""
                    Mdb4 = ExpCmbInvDir & PINO & ".MDB" & ";"
                End If
            End If

        Else
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                If Trim(Dir$(DistDir & "SHIPPING\MOREINVO", vbDirectory)) = "" Then
                    MkDir(DistDir & "SHIPPING\MOREINVO")
                End If


                CC1 = "MORE"
                ExpOdrToHistory.AdoInFile()
                CC1 = ""
                Mdb4 = MoreInvDir & PINO & ".MDB" & ";"
            Else

                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    If Trim(Dir$(DistDir & "SHIPPING\EXPINVO\ST", vbDirectory)) = "" Then
                        MkDir(DistDir & "SHIPPING\EXPINVO\ST")
                    End If


                    CC1 = "ST"
                    TblName = "TABLE1"
                    ExpOdrToHistory.AdoInFile()
                    CC1 = ""
                    Mdb4 = StTemInvDir & PINO & ".MDB" & ";"

                Else
                    CC1 = ""
                    TblName = "TABLE1"
                    ExpOdrToHistory.AdoInFile()
                    CC1 = ""
                    ' Returned cases put PKTRN in front of the number. For example, PKTRN "R" with
                    ' PINO "123" gives ExpInvDir & "R123.MDB;".
                    If CaseType = "RT" Then
                        Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB" & ";"
                    Else
                        Mdb4 = ExpInvDir & PINO & ".MDB" & ";"
                    End If
                End If

            End If

        End If

        Conn4 = New Connection
        Rs4 = New Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & _
                    "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs4.Index = "PISRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"
        ' The keyset cursor opened above makes RecordCount available here.
        AA1 = Rs4.RecordCount

    End Sub
    ''' <summary>
    ''' The buttons are re-numbered 0 to 5 on every click so the sender's TabIndex identifies which
    ''' button was pressed. Buttons 0 and 1 both close everything and return to EXPALL. Other
    ''' buttons, and PRTFORM values other than CAC and PAY, do nothing.
    ''' </summary>
    Private Sub CmdReturn_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim objTemp
        Dim Ctr As Integer

        For Ctr = 0 To 5
            CmdReturn(Ctr).TabIndex = Ctr
        Next
        objTemp = sender
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If objTemp.TabIndex = 0 Then
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
            If objTemp.TabIndex = 1 Then
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same TabIndex numbering. Only Enter in box 4 with non-blank text acts.
    ''' </summary>
    Private Sub TxtNbr_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim objTemp
        Dim Ctr As Integer
        For Ctr = 0 To 5
            TxtNbr(Ctr).TabIndex = Ctr
        Next
        objTemp = sender
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                If objTemp.TabIndex = 4 Then
                    If Trim(TxtNbr(4).Text) <> "" Then
                        If Para = "CMB" Then
                            ' The search is refreshed with Requery and then tried in up to three
                            ' ways. Option 1 looks for an exact key. Option 16 lands on the
                            ' nearest key at or below the typed value, and MoveNext then steps to
                            ' the next key above it. For example, typing "B" between "A" and "C"
                            ' lands on "A" and then moves to "C". If no key lies below, option 4
                            ' follows.
                            Rs27.Requery(-1)
                            Rs27.Index = "PINOBTH"
                            Rs27.Seek(Trim(TxtNbr(4).Text), 1)
                            If Not Rs27.EOF Then
                                PageBeginItem = Rs27.Fields("PI01").Value
                                PageBeginItem2 = Rs27.Fields("BTH01").Value
                            Else
                                Rs27.Requery(-1)
                                Rs27.Index = "PINOBTH"
                                Rs27.Seek(Trim(TxtNbr(4).Text), 16)
                                If Not Rs27.EOF Then
                                    Rs27.MoveNext()
                                    If Not Rs27.EOF Then
                                        PageBeginItem = Rs27.Fields("PI01").Value
                                        PageBeginItem2 = Rs27.Fields("BTH01").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        ' Keeping the earlier start values means the list is
                                        ' redrawn where it already was.
                                        PageBeginItem = PageBeginItem
                                        PageBeginItem2 = PageBeginItem2
                                    End If
                                Else
                                    Rs27.Requery(-1)
                                    Rs27.Index = "PINOBTH"
                                    ' Option 4 lands on the first key at or above the typed
                                    ' number, which is the first batch when nothing lies below
                                    ' it. BOF means no record and message [3] is shown.
                                    Rs27.Seek(Trim(TxtNbr(4).Text), 4)
                                    If Not Rs27.EOF Then
                                        If Not Rs27.BOF Then
                                            PageBeginItem = Rs27.Fields("PI01").Value
                                            PageBeginItem2 = Rs27.Fields("BTH01").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                            PageBeginItem2 = PageBeginItem2
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' CmbRcdShow runs even after a failed search, redrawing from the batch
                            ' and PI values left in PageBeginItem and PageBeginItem2.
                            CmbRcdShow()
                        Else
                            ' Mirrors the combined search on Rs2 with the PINUMBER index, and sets
                            ' only PageBeginItem.
                            Rs2.Requery(-1)
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr(4).Text), 1)
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.Requery(-1)
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr(4).Text), 16)
                                If Not Rs2.EOF Then
                                    Rs2.MoveNext()
                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs2.Requery(-1)
                                    Rs2.Index = "PINUMBER"
                                    Rs2.Seek(Trim(TxtNbr(4).Text), 4)
                                    If Not Rs2.EOF Then
                                        If Not Rs2.BOF Then
                                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            PiQtRcdShow()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' CallPiQtRcdFile opens PIRECORD.MDB under OperDir after AdoPiRcFile, so OperDir must already
    ''' hold the operate folder. It then sets the display state, with 6 columns starting from the
    ''' top, before PiQtRcdShow draws the list.
    ''' </summary>
    Sub CallPiQtRcdFile()
        Call AdoPiRcFile()
        Mdb2 = OperDir & "PIRECORD.MDB" & ";"
        SqlString2 = "PIRECORD"
        Conn2 = New Connection
        Rs2 = New Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
        Mdb2 & " Jet OLEDB:Database Password=" & _
        PSWD & ";", "", "", -1)
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, 1, 3, 512)
        RsOp2 = "Y"
        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        ' An empty table is closed at once and its flag cleared, and CmdEnd becomes a wide message
        ' button saying the order record file holds no data.
        If Rs2.RecordCount > 0 Then
            PiQtRcdShow()
        Else
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 1000
            CmdEnd.Left = ScrRate2 * 1000
            CmdEnd.Height = ScrRate * 800
            CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
        End If

    End Sub

End Class
