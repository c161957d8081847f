' Drives a form that either computes factory shipment payments or books them, choosing the mode
' from PRTFORM and Para when it loads. Each data source is an ADO connection to a
' password-protected Jet database. The table is opened directly with a named index so it can be
' searched with Seek. Every open sets its RsOpN flag to "Y" only after Open returns. CloseRsConn
' relies on these flags to close exactly the recordsets that are open. After loading, pressing
' Enter in input box 4 seeks the record that starts the displayed page, then redraws through
' CmbRcdShow or PiQtRcdShow.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FormBgn is "Y" only while ControlHide runs and is back to "N" for the rest of the load.
    ''' </summary>
    Private Sub ExpAcntToExcel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        g = Pic1.CreateGraphics()
        FormBgn = "Y"
        Call ControlHide()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha

        ' Clearing RsOp1–RsOp10 records that none of these recordsets is open, so an early
        ' CloseRsConn skips them. RsOp27 is not reset here and keeps whatever value it already
        ' had.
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
        ' The form goes to the top-left corner with a size of 7200 by 9600 units. Height is scaled
        ' by ScrRate and width by ScrRate2; with ScrRate = 0.1 the height would be 720.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        MTN = "N"
        ' Old and new PI directories both start at DistDir; OpenRs3 builds its OPERATE paths from
        ' NewPiDir.
        OldPiDir = DistDir
        NewPiDir = DistDir
        ListChg = "1"
        If PRTFORM = "NOUSE" Then
        End If
        ' In CAC mode, only Para = "CMB" takes the combined path. Any other Para is overwritten
        ' with "NOCMB", so later code sees only these two values. PAY forces Para to "PAY", and
        ' any other PRTFORM opens no data at all.
        If PRTFORM = "CAC" Then
            If Para = "CMB" Then
                Me.Text = "工廠出貨貨款計算 [多批裝箱單合併在一起算貨款] "
                Call CmbRcChoose()
            Else
                Para = "NOCMB"
                Me.Text = "工廠出貨貨款計算"
                Call CallPiQtRcdFile()
            End If
        End If
        If PRTFORM = "PAY" Then
            Me.Text = "工廠出貨貨款入帳"
            Para = "PAY"
            Call CallPiQtRcdFile()
        End If
    End Sub
    ''' <summary>
    ''' Recordsets and connections are released before the form closes, and then EXPALL is shown
    ''' again.
    ''' </summary>
    Private Sub CmdEnd_Click(sender As Object, e As MouseEventArgs)

        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
    ''' <summary>
    ''' For each of slots 1–10 and 27, the recordset is closed before its connection, and only when
    ''' its flag is "Y". Clearing the flag makes a repeated call skip that slot. Slots 11–26 are not
    ''' handled here.
    ''' </summary>
    Public Sub CloseRsConn()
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
    ''' The file path comes from NewPiDir plus the trimmed PINO. For example, PINO " A1 " gives Mdb3
    ''' = NewPiDir &amp; "OPERATE\PI-FILE\A1.MDB;". The trailing semicolon in Mdb3 is what separates
    ''' Data Source from the password part of the connection string.
    ''' </summary>
    Public Sub OpenRs3()
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        TblName = "TABLE1"
        Call AdoPiFile()
        Mdb3 = OPIDIR & Trim(PINO) & ".MDB;"
        Conn3 = New ADODB.Connection
        Rs3 = New ADODB.Recordset
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek and Index need a server-side cursor and adCmdTableDirect on a Jet table. For that
        ' reason the index name is set before Open.
        Rs3.CursorLocation = CursorLocationEnum.adUseServer
        SqlString3 = "TABLE1"
        Rs3.Index = "ITMREC"
        Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' The flag is set last, so if Open throws, CloseRsConn will not try to close a recordset
        ' that never opened.
        RsOp3 = "Y"
    End Sub
    ''' <summary>
    ''' Takes the combined folder when either PIQT or Para is "CMB". Unlike OpenRs4, it opens the
    ''' index PINOSRCN and does not trim PINO.
    ''' </summary>
    Public Sub OpenRs4OLD()
        If PIQT = "CMB" Or Para = "CMB" Then
            TblName = "TABLE1"
            CC = "CMB"
            Call AdoInFile()
            CC = ""
            Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
        Else
            TblName = "TABLE1"
            Call AdoInFile()
            Mdb4 = ExpInvDir & PINO & ".MDB;"
        End If
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseServer
        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
    End Sub

    ''' <summary>
    ''' Picks one database folder from three inputs: PIQT = "CMB" or not, PRTFORM being
    ''' SASOPK/SASOINV or not, and CaseType being in the ST family or not. OPINO keeps the PINO that
    ''' was opened, and KillMdb is set to "Y" before any branch runs.
    ''' </summary>
    Public Sub OpenRs4()
        OPINO = PINO
        KillMdb = "Y"
        If PIQT = "CMB" Then
            ' For SASOPK/SASOINV output, Dir returns an empty string when the folder is missing,
            ' and only then is it created.
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                CC = "CMB"
                If Trim(Dir(DistDir & "SHIPPING\MOREINVOCMB", vbDirectory)) = "" Then
                    MkDir(DistDir & "SHIPPING\MOREINVOCMB")
                End If
                CC1 = "MORE"
                Call AdoInFile()
                CC1 = ""
                CC = ""
                Mdb4 = MoreInvCmbDir & PINO & ".MDB;"
            Else
                ' The ST family is exactly STA, STB, STM and ST; every other CaseType falls to the
                ' ExpCmbInvDir file.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    CC = "CMB"
                    CC1 = "ST"
                    TblName = "TABLE1"
                    Call AdoInFile()
                    CC = ""
                    Mdb4 = CmbInvDir & PINO & ".MDB;"
                Else
                    CC = "CMB"
                    TblName = "TABLE1"
                    Call AdoInFile()
                    CC = ""
                    Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
                End If
            End If
        Else
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                If Trim(Dir(DistDir & "SHIPPING\MOREINVO", vbDirectory)) = "" Then
                    MkDir(DistDir & "SHIPPING\MOREINVO")
                End If
                CC1 = "MORE"
                Call AdoInFile()
                CC1 = ""
                Mdb4 = MoreInvDir & PINO & ".MDB;"
            Else
                ' Non-combined ST cases create SHIPPING\EXPINVO\ST if it is missing and then read
                ' from StTemInvDir.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    If Trim(Dir(DistDir & "SHIPPING\EXPINVO\" & "ST", vbDirectory)) = "" Then
                        MkDir(DistDir & "SHIPPING\EXPINVO\" & "ST")
                    End If
                    CC1 = "ST"
                    TblName = "TABLE1"
                    Call AdoInFile()
                    CC1 = ""
                    Mdb4 = StTemInvDir & PINO & ".MDB;"
                Else
                    CC1 = ""
                    TblName = "TABLE1"
                    Call AdoInFile()
                    CC1 = ""
                    ' RT cases put PKTRN in front of the file name. PKTRN "R" with PINO "123"
                    ' gives ExpInvDir & "R123.MDB;".
                    If CaseType = "RT" Then
                        Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB;"
                    Else
                        Mdb4 = ExpInvDir & PINO & ".MDB;"
                    End If

                End If
            End If
        End If

        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseServer
        Rs4.Index = "PISRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
        AA1 = Rs4.RecordCount
    End Sub

    ''' <summary>
    ''' The buttons are renumbered 0–5 on every click, so the sender's TabIndex identifies which one
    ''' was pressed. In CAC and PAY modes, buttons 0 and 1 both close everything and return to
    ''' EXPALL; the other indexes do nothing.
    ''' </summary>
    Private Sub CmdReturn_Click(sender As Object, e As MouseEventArgs)
        Dim XX
        For A = 0 To 5
            CmdReturn(A).TabIndex = A
        Next A
        XX = sender
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If XX.TabIndex = 0 Then
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
            If XX.TabIndex = 1 Then
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same TabIndex renumbering. Only Enter in box 4 with non-blank text starts a lookup.
    ''' </summary>
    Private Sub TxtNbr_KeyDown(sender As Object, e As KeyEventArgs)
        Dim XX
        For A = 0 To 5
            TxtNbr(A).TabIndex = A
        Next A
        XX = sender
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If e.KeyCode = Keys.Enter Then
                If XX.TabIndex = 4 Then
                    If Trim(TxtNbr(4).Text) <> "" Then
                        ' The combined mode searches Rs27 and sets both the PI01 and BTH01 page
                        ' starts. The other mode searches Rs2 and sets only PageBeginItem.
                        If Para = "CMB" Then
                            Rs27.Requery()
                            ' Lookup order: first an exact key; if none, the last key below it and
                            ' then MoveNext to reach the next higher one; if that fails too, the
                            ' first key above it. On failure the page start
                            ' keeps its old value.
                            Rs27.Index = "PINOBTH"
                            Rs27.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs27.EOF Then
                                PageBeginItem = Rs27.Fields("PI01").Value
                                PageBeginItem2 = Rs27.Fields("BTH01").Value
                            Else
                                Rs27.Requery()
                                Rs27.Index = "PINOBTH"
                                ' Take keys A100, A200 and A300. Input A150 lands on A100, and
                                ' MoveNext reaches A200, which becomes the page start. Input A350
                                ' lands on A300, MoveNext hits EOF, and message [2] appears.
                                Rs27.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekBeforeEQ)
                                If Not Rs27.EOF Then
                                    Rs27.MoveNext()
                                    If Not Rs27.EOF Then
                                        PageBeginItem = Rs27.Fields("PI01").Value
                                        PageBeginItem2 = Rs27.Fields("BTH01").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBeginItem2 = PageBeginItem2
                                    End If
                                Else
                                    Rs27.Requery()
                                    Rs27.Index = "PINOBTH"
                                    Rs27.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekAfterEQ)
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
                                        ' On message [1] the page start also keeps its previous
                                        ' value.
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' The display is redrawn even after a failed lookup, starting from the
                            ' unchanged page start.
                            Call CmbRcdShow()
                        Else
                            ' Follows the same three-step lookup as the combined branch, on the
                            ' PINUMBER index of Rs2.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekBeforeEQ)
                                If Not Rs2.EOF Then
                                    Rs2.MoveNext()
                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem

                                    End If
                                Else
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
                                    Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekAfterEQ)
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
                            Call PiQtRcdShow()
                        End If
                    End If

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Mdb2 depends on OperDir already holding a directory; in this file only OpenRs3 assigns it.
    ''' AdoPiRcFile runs before the connection is opened.
    ''' </summary>
    Public Sub CallPiQtRcdFile()
        AdoPiRcFile()
        Mdb2 = OperDir & "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        ' These values configure the first PiQtRcdShow call: six columns, with BeginShow marking
        ' the initial display.
        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        ' An empty PIRECORD table is closed right away and its flag is cleared, so CloseRsConn
        ' leaves it alone. CmdEnd is then enlarged to show a message that there are no records.
        If Rs2.RecordCount > 0 Then
            Call PiQtRcdShow()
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
