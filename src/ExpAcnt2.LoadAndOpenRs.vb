' Drives a form that handles factory shipment payments in one of two modes chosen by PRTFORM:
' "CAC" computes them, merging several packing lists when Para is "CMB", and "PAY" posts them. On
' load, either mode calls CallPiQtRcdFile, which opens the PIRECORD order-record table and shows
' it, or turns CmdEnd into a notice when the table is empty. Each RsOp flag is "Y" only while its
' matching RsN and ConnN pair is open, and CloseRsConn relies on that flag before the form closes
' and EXPALL is shown again. OpenRs3 and OpenRs4 open per-PINO databases as indexed tables, and
' pressing Return in the fifth TxtNbr box seeks a typed number and redraws the list from it.
Imports System.IO
Imports ADODB
Imports System.Data.OleDb

Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Private Sub ExpAcnt2_Load _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"

        g = Pic1.CreateGraphics

        ' Cleared flags tell CloseRsConn that nothing is open yet, so closing the form before any
        ' open skips every Close call.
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

        EXPALL.Visible = False
        Me.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.Font = New System.Drawing.Font("細明體", FontRate * 9)

        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        MTN = "N"

        OldPiDir = DistDir
        NewPiDir = DistDir

        ListChg = "1"

        If PRTFORM = "NOUSE" Then

        End If

        If PRTFORM = "CAC" Then
            If Para = "CMB" Then
                Me.Text = "工廠出貨貨款計算 [多批裝箱單合併在一起算貨款] "
            Else
                ' Any Para other than "CMB" is forced to "NOCMB", so OpenRs4 picks the
                ' combined-invoice folder only when Para was "CMB" on entry or PIQT is "CMB".
                Para = "NOCMB"
                Me.Text = "工廠出貨貨款計算"
            End If

            CallPiQtRcdFile()
        End If

        If PRTFORM = "PAY" Then
            Me.Text = "工廠出貨貨款入帳"
            Para = "PAY"

            CallPiQtRcdFile()
        End If
    End Sub

    Private Sub CmdEnd_Click()
        CloseRsConn()
        Me.Close()

        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Each recordset is closed before its connection, and only for pairs flagged "Y"; clearing the
    ''' flag afterwards makes a second call do nothing, so every exit path can call it.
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
    End Sub

    Public Sub OpenRs3()
        ' Both folders derive from NewPiDir, which the load sets to DistDir; CallPiQtRcdFile also
        ' reads PIRECORD.MDB from OperDir.
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        TblName = "TABLE1"

        AdoPiFile()

        ' The trailing semicolon ends the Data Source part because the password clause is appended
        ' right after it; OPIDIR "D:\P\OPERATE\PI-FILE\" with PINO " A7 " gives
        ' "D:\P\OPERATE\PI-FILE\A7.MDB;".
        Mdb3 = OPIDIR & Trim(PINO) & ".MDB;"

        Conn3 = New ADODB.Connection
        Rs3 = New ADODB.Recordset

        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        SqlString3 = "TABLE1"

        ' The index is set before Open; option 512 (adCmdTableDirect) with a server-side cursor
        ' opens the table itself, which Seek on the ITMREC index needs.
        Rs3.Index = "ITMREC"
        Rs3.Open(SqlString3, Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp3 = "Y"
    End Sub

    Public Sub OpenRs4()
        ' Either flag selects the combined-invoice folder; CC is "CMB" only while AdoInFile runs
        ' and is cleared right after.
        If PIQT = "CMB" Or Para = "CMB" Then
            TblName = "TABLE1"
            CC = "CMB"

            AdoInFile()

            CC = ""

            Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
        Else
            TblName = "TABLE1"

            AdoInFile()
            Mdb4 = ExpInvDir & PINO & ".MDB;"
        End If

        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset

        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"

        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp4 = "Y"
    End Sub

    ''' <summary>
    ''' Both button indexes do the same thing, and outside the CAC and PAY modes the click does
    ''' nothing.
    ''' </summary>
    Private Sub CmdReturn_Click(ByVal Index As Integer)

        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If Index = 0 Then
                CloseRsConn()
                Me.Close()

                EXPALL.Show()
            End If

            If Index = 1 Then
                CloseRsConn()
                Me.Close()

                EXPALL.Show()
            End If
        End If
    End Sub

    Private Sub TxtNbr_KeyDown _
 (ByVal sender As System.Object,
  ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim f

        ' Tab indexes are reassigned on every key press so that TabIndex 4 identifies the fifth
        ' box; f is late-bound, so reading its Tabindex works for any sender.
        TxtNbr(0).TabIndex = 0
        TxtNbr(1).TabIndex = 1
        TxtNbr(2).TabIndex = 2
        TxtNbr(3).TabIndex = 3
        TxtNbr(4).TabIndex = 4

        f = sender

        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If e.KeyCode = System.Windows.Forms.Keys.Return Then
                If f.Tabindex = 4 Then
                    If Trim(TxtNbr(4).Text) <> "" Then
                        ' Requery refreshes the records before the exact seek; when the number
                        ' exists it becomes the first item shown.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TxtNbr(4).Text))    'see if the item exists
                        If Rs2.EOF Then
                            ' On a miss, adSeekBeforeEQ lands on the nearest lower key and
                            ' MoveNext steps to the first key above the typed one. With keys A100,
                            ' A200 and A300, typing A150 starts the list at A200, while A350 finds
                            ' no later key, shows message [2] and keeps the previous
                            ' PageBeginItem.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr(4).Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs2.EOF Then
                                Rs2.MoveNext()

                                If Not Rs2.EOF Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' Nothing sorts before the typed number: seek the first key at or
                                ' after it, then step back to the nearest key before it, or return
                                ' to the found key when there is none.
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr(4).Text), ADODB.SeekEnum.adSeekAfterEQ)
                                ' With A050 the seek lands on A100, MovePrevious hits BOF and
                                ' MoveNext returns to A100, which becomes the start.
                                If Not Rs2.EOF Then
                                    Rs2.MovePrevious()
                                    If Rs2.BOF Then Rs2.MoveNext()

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
                        Else
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        End If

                        ' The list is redrawn even after a not-found message, starting from
                        ' whatever PageBeginItem then holds.
                        PiQtRcdShow()
                    End If
                End If
            End If
        End If
    End Sub

    Sub CallPiQtRcdFile()
        AdoPiRcFile()

        ' Same trailing-semicolon rule as in OpenRs3, here with a space before the password
        ' clause.
        Mdb2 = OperDir & "PIRECORD.MDB;"

        SqlString2 = "PIRECORD"

        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset

        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs2.Index = "PINUMBER"

        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp2 = "Y"

        ' These display settings are fixed before the first PiQtRcdShow call.
        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"

        ' A keyset cursor gives a usable RecordCount. An empty table closes the pair at once and
        ' clears RsOp2, so CloseRsConn later skips it, and CmdEnd becomes a wide button carrying
        ' the notice.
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
            CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
            CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
        End If
    End Sub
End Class
