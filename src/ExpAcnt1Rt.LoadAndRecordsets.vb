' Opens and closes the ADO recordsets behind this form, and lets the user choose where the
' PIRECORD listing starts. Load clears the ten shared open flags RsOp1..RsOp10 and sizes the form.
' For PRTFORM "CAC" or "PAY" it then calls CallPiQtRcdFile, which opens PIRECORD on Rs2 and passes
' control to PiQtRcdShow. OpenRs3 and OpenRs4 open per-PINO Jet files on Rs3 and Rs4 with
' server-side, table-direct keyset cursors, so that Index and Seek can be used. Each opener sets
' its flag to "Y". CloseRsConn, called by the exit buttons, closes only the flagged recordsets,
' and then the form closes and EXPALL is shown again.
Imports System.Math
Imports System.IO

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drawing surface for Pic1, created once in Load.
    ''' </summary>
    Dim g As Graphics
    Dim PageBeginItem, BeginShow, OldPiDir, NewPiDir, MORE, TxtR1Show As String
    Dim ShowColum As Double
    Dim ListChg As Object

    Public Sub TEXTX()

    End Sub
    Public Sub ControlHide2()
    End Sub

    Private Sub ExpAcnt1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CreateGraphics draws straight onto the control, so anything drawn here is not kept when
        ' Pic1 repaints.
        g = Pic1.CreateGraphics

        ' FormBgn is "Y" only while the controls are hidden and restyled, and is reset to "N"
        ' right after.
        FormBgn = "Y"
        ControlHide()

        CHANGETEXTBOXSTYLE()
        FormBgn = "N"

        Me.ImeMode = Windows.Forms.ImeMode.Alpha

        ' Clearing all ten flags first means CloseRsConn only closes recordsets that are opened
        ' after this point.
        RsOp1 = "" 'SQL RECORD OPEN FLAG
        RsOp2 = "" 'SQL RECORD OPEN FLAG
        RsOp3 = "" 'SQL RECORD OPEN FLAG
        RsOp4 = "" 'SQL RECORD OPEN FLAG
        RsOp5 = "" 'SQL RECORD OPEN FLAG
        RsOp6 = "" 'SQL RECORD OPEN FLAG
        RsOp7 = "" 'SQL RECORD OPEN FLAG
        RsOp8 = "" 'SQL RECORD OPEN FLAG
        RsOp9 = "" 'SQL RECORD OPEN FLAG
        RsOp10 = "" 'SQL RECORD OPEN FLAG
        Me.Visible = True
        Me.AutoSize = False
        Me.AutoScroll = False

        PELNEREX.EXPALL.Visible = False

        ' Position and size are scaled by ScrRate (vertical) and ScrRate2 (horizontal). For
        ' example, with ScrRate 0.1 the height is 7200 × 0.1 = 720, and Top and Left are always 0.
        Me.Top = (ScrRate * 0)
        Me.Left = (ScrRate2 * 0)
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        MTN = "N"
        OldPiDir = DistDir
        NewPiDir = DistDir
        ListChg = "1"

        ' PRTFORM selects the mode. Only "CAC" and "PAY" load any records; any other value leaves
        ' the form empty.
        If PRTFORM = "NOUSE" Then
        End If
        If PRTFORM = "CAC" Then
            If Para = "CMB" Then
                Me.Text = "工廠出貨貨款計算 [多批裝箱單合併在一起算貨款] "
            Else
                ' Any Para other than "CMB" is forced to "NOCMB", so later code only sees one of
                ' the two values.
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

    Private Sub CmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        CloseRsConn()
        Me.Close()
        PELNEREX.EXPALL.Show()
    End Sub
    ''' <summary>
    ''' Handles the ten slots the same way, except for the connection. For slots 1–3 and 6–10 the
    ''' connection is closed only when GoVer is neither "LOCAL" nor "AZURE", because in those modes
    ''' Rs2 and Rs3 are opened on TempConn and do not own Conn2 or Conn3. Slots 4 and 5 always close
    ''' their connection, matching OpenRs4, which always creates Conn4. Resetting each flag to ""
    ''' makes a second call skip slots that are already closed.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOp1 = "Y" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn3.Close()
            End If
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
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn6.Close()
            End If
            RsOp6 = ""
        End If

        If RsOp7 = "Y" Then
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            RsOp7 = ""
        End If

        If RsOp8 = "Y" Then
            Rs8.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn8.Close()
            End If
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn9.Close()
            End If
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn10.Close()
            End If
            RsOp10 = ""
        End If

    End Sub
    ''' <summary>
    ''' Outside LOCAL/AZURE, AdoPiFile runs first and the PINO file is opened on its own Conn3. In
    ''' local mode the file is opened on TempConn after CheckDbConnecting, using TempMdb and
    ''' TempsqlStr set just before.
    ''' </summary>
    Public Sub OpenRs3()
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        TblName = "TABLE1"

        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiFile()
            ' The trailing ";" ends the Data Source value so that the password key can be appended
            ' directly.
            Mdb3 = OPIDIR & Trim(PINO) & ".MDB" & ";"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; " & _
                "Data Source=" & Mdb3 & _
                "Jet OLEDB:Database Password=" & PSWD & ";")

            ' Setting Index requires a server-side cursor and adCmdTableDirect. The ITMREC index
            ' is set before Open.
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString3 = "TABLE1"
            Rs3.Index = "ITMREC"
            Rs3.Open(SqlString3, Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
        Else
            TempMdb = OPIDIR & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()

            Rs3 = New ADODB.Recordset

            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs3.Index = "ITMREC"
            Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

            RsOp3 = "Y"
            ' If the table's field count differs from MPIZ, the recordset is closed, the file goes
            ' through AdoPiFile and is reconnected, and the recordset is reopened the same way.
            ' Otherwise AdoPiFile is not called in local mode.
            If Rs3.Fields.Count <> MPIZ Then
                Rs3.Close()
                AdoPiFile()
                CheckDbConnecting()
                Rs3 = New ADODB.Recordset

                Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs3.Index = "ITMREC"
                Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

                RsOp3 = "Y"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picks the invoice file for PINO. With PIQT "CMB", PRTFORM "SASOPK"/"SASOINV" uses MoreInvDir
    ''' and the rest use ExpCmbInvDir. Without "CMB", SASO forms use MoreInvDir, CaseType
    ''' STA/STB/STM uses StTemInvDir, and the rest use ExpInvDir. For example, CaseType "RT" gives
    ''' ExpInvDir &amp; PKTRN &amp; PINO &amp; ".MDB;".
    ''' </summary>
    Public Sub OpenRs4()
        OPINO = PINO
        KillMdb = "Y"

        If PIQT = "CMB" Then
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                PkKind = "CMB"
                ' PkKind2 and InvKind2 are set only around the AdoInFile call and then cleared, so
                ' later AdoInFile calls do not inherit them.
                PkKind2 = "MORE"
                AdoInFile()
                PkKind2 = ""
                Mdb4 = MoreInvDir & PINO & ".MDB" & ";"
            Else
                InvKind = "CMB"
                TblName = "TABLE1"
                AdoInFile()
                Mdb4 = ExpCmbInvDir & PINO & ".MDB" & ";"
            End If
        Else
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                InvKind2 = "MORE"
                AdoInFile()
                InvKind2 = ""
                Mdb4 = MoreInvDir & PINO & ".MDB" & ";"
            Else
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    InvKind2 = "ST"
                    TblName = "TABLE1"
                    AdoInFile()
                    InvKind2 = ""
                    Mdb4 = StTemInvDir & PINO & ".MDB" & ";"
                Else
                    InvKind2 = ""
                    TblName = "TABLE1"
                    AdoInFile()
                    InvKind2 = ""
                    If CaseType = "RT" Then
                        Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB;"
                    Else
                        Mdb4 = ExpInvDir & PINO & ".MDB" & ";"
                    End If
                End If
            End If
        End If

        ' Unlike Rs2 and Rs3, Rs4 always gets its own Conn4, whatever GoVer is.
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; " & _
            "Data Source=" & Mdb4 & _
            "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"

    End Sub

    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        ' The return buttons do nothing unless PRTFORM is "CAC" or "PAY"; CmdEnd closes in every
        ' mode.
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then

            CloseRsConn()
            Me.Close()
            PELNEREX.EXPALL.Show()
        End If
    End Sub

    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then

            CloseRsConn()
            Me.Close()
            PELNEREX.EXPALL.Show()
        End If
    End Sub

    Sub CallPiQtRcdFile()

        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()

            Mdb2 = OperDir & "PIRECORD.MDB" & ";"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; " & _
                "Data Source=" & Mdb2 & _
                " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

            RsOp2 = "Y"
        Else
            TempMdb = OperDir & "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"

            ' Dir returns an empty string when the file does not exist, so in local mode
            ' AdoPiRcFile runs only for a missing PIRECORD.MDB. Outside that mode it always runs.
            If LTrim(RTrim(Dir(TempMdb))) = "" Then
                AdoPiRcFile()
            End If
            ' This replaces the title set in Load, so in local mode the mode title does not stay
            ' on the window.
            Me.Text = "系統開擋案 1"
            CheckDbConnecting()

            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

            RsOp2 = "Y"
        End If

        ' MoveFirst on an empty table raises ADO error 3021 (no current record), which jumps to
        ' STEP0. Without an error, execution falls through to STEP0 with Err.Number 0.
        On Error GoTo STEP0
        Rs2.MoveFirst()
STEP0:
        If Err.Number = 3021 Then
            Rs2None = "Y"
        Else
            Rs2None = ""
        End If
        ' These display settings are set before PiQtRcdShow, which is called next when records
        ' exist.
        TxtR1Show = "ODQTRCD"

        Para2 = "ODQTRCD"
        ShowColum = 6

        BeginShow = "Y"

        If Rs2None = "" Then
            PiQtRcdShow()
        Else
            ' For an empty PIRECORD, Rs2 is closed here and RsOp2 is set to "N" rather than "Y",
            ' so CloseRsConn skips it. CmdEnd is then turned into a large message button whose
            ' click leaves the form.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 1000
            CmdEnd.Left = ScrRate2 * 1000
            CmdEnd.Height = ScrRate * 800
            CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
        End If
    End Sub

    ''' <summary>
    ''' On Enter, finds the PINUMBER where the listing should start. First it tries an exact key. If
    ''' that fails, adSeekBeforeEQ finds the last key at or below the typed text and MoveNext moves
    ''' to the next higher key. For example, with keys A100, A200 and A300, typing A150 starts at
    ''' A200, and typing A350 runs past A300 to EOF and shows message [2].
    ''' </summary>
    Private Sub TxtNbr4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr4.KeyDown
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    ' Each Seek is preceded by Requery and by setting Index again, so it searches
                    ' current data on the PINUMBER index.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF = False Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                    Else
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Rs2.EOF = False Then
                            Rs2.MoveNext()
                            If Rs2.EOF = False Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' This branch runs when no key sorts at or before the typed number. If
                            ' stepping back from the key found by adSeekAfterEQ hits BOF, the first
                            ' key is used.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekAfterEQ)
                            If Rs2.EOF = False Then
                                Rs2.MovePrevious()
                                If Rs2.BOF = True Then
                                    Rs2.MoveFirst()
                                End If
                                If Rs2.BOF = False Then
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
                    ' PiQtRcdShow runs even after a not-found message. In that case PageBeginItem
                    ' keeps its previous value.
                    PiQtRcdShow()
                End If
            End If
        End If
    End Sub


End Class
