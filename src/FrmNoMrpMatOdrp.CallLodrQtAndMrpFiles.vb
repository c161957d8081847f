' Opens password-protected Jet .MDB tables through ADODB and hands them to display or print
' routines. Each opener builds a connection from a Mdb path field, sets a named index, and opens
' the table in table-direct mode with a server-side keyset cursor. It then sets shared fields such
' as TxtR1Show, Para2, ShowColum and BeginShow, or PRTFORM, before calling LodrQtRcdShow, PrtKind
' or MrpRcdShow. The TxtNbr key handler seeks on Rs2, so CallLodrQtRcdFile must have opened Rs2
' first. The event handlers renumber their control arrays so that the sender's TabIndex equals its
' array position.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    Public Sub CallLodrQtRcdFile()
        ' Mdb2 and SqlString2 are set only for RCDAMD or PUAM; for any other Para value the Open
        ' below uses whatever those fields already hold.
        If Para = "RCDAMD" Or Para = "PUAM" Then
            TODES = "NOMRP"
            AdoMaodRcrd()
            Mdb2 = StkDir & "PMAODRCD.MDB;"
            SqlString2 = "TABLE1"
        End If

        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset

        ' Mdb2 ends in ";", which ends the Data Source entry so the password key that follows is
        ' read as a separate setting.
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' ADO's Seek needs a server-side cursor and a table-direct open; the MAODNBR index set
        ' here is the key that TxtNbr_KeyDown seeks on.
        Rs2.Index = "MAODNBR"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Marks Rs2 as opened.
        RsOp2 = "Y"
        ' These shared fields tell LodrQtRcdShow to show six columns, starting from the beginning.
        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        LodrQtRcdShow()
    End Sub

    Public Sub CallLodrQtFile()
        If Para = "PUAM" Or Para = "QTAM" Then
            TODES = "NOMRP"
            AllMatOdrFile()
            ' The database file is named after PINO inside MatStkOdrDir.
            Mdb1 = MatStkOdrDir & PINO & ".MDB;"
            SqlString1 = "TABLE1"
        End If

        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset

        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"

        ' MatTurn is set to 1 before AllMatList runs.
        MatTurn = 1
        AllMatList()

        ' MAT1.MDB is opened whatever the value of Para.
        Mdb5 = ProdDir & "MAT1.MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString5 = "MAT1"
        Rs5.Index = "MATNBR"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"

        ' PRTFORM selects the form that PrtKind prints.
        PRTFORM = "ODPRNT"
        PrtKind()
    End Sub

    Public Sub aaaa()
        ' Only the REPAIR mode does anything here; MTN is "Y" only while AllMatOdrFile runs and is
        ' reset to "N" afterwards.
        If Para = "REPAIR" Then
            MTN = "Y"
            TODES = "NOMRP"
            AllMatOdrFile()
            MTN = "N"
            MsgBox("維修好了 !!!")
            ' Connections are closed before the form closes, and then CMBALL is shown.
            CloseRsConn()
            Me.Close()
            CMBALL.Show()
        End If
    End Sub

    Private Sub CmdReturn_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim I As Integer
        ' Each button's TabIndex is set to its array index so that sender.TabIndex identifies
        ' which button was clicked.
        For I = 0 To 5
            CmdReturn(I).TabIndex = I
        Next I
        With sender
            If Para = "PUAM" Then
                ' In PUAM mode only buttons 0 and 1 leave the form.
                If .TabIndex = 0 Or .TabIndex = 1 Then
                    CloseRsConn()
                    Me.Close()
                    CMBALL.Show()
                End If
            End If
        End With
    End Sub

    Private Sub TxtNbr_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        For I = 0 To 5
            TxtNbr(I).TabIndex = I
        Next I
        With sender
            If Para = "PUAM" Then
                If e.KeyCode = Keys.Enter Then
                    ' Only box 4 reacts to Enter, and only when it is not blank.
                    Select Case .TabIndex
                        Case 4
                            If Trim(TxtNbr(4).Text) <> "" Then
                                ' Before each Seek the recordset is requeried and the index is set
                                ' again.
                                Rs2.Requery()
                                Rs2.Index = "MAODNBR"
                                ' On an exact match, PageBeginItem is the typed number; for
                                ' example, with keys A100 and A200, typing A200 gives A200.
                                Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekFirstEQ)
                                If Not Rs2.EOF Then
                                    PageBeginItem = Rs2.Fields("MAODNBR").Value
                                Else
                                    Rs2.Requery()
                                    Rs2.Index = "MAODNBR"
                                    ' With keys A100 and A200, typing A150 lands on A100 and
                                    ' MoveNext gives A200; typing A250 lands on A200, MoveNext
                                    ' hits EOF, and the code steps back to A200.
                                    Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekBeforeEQ)
                                    If Not Rs2.EOF Then
                                        Rs2.MoveNext()
                                        If Not Rs2.EOF Then
                                            PageBeginItem = Rs2.Fields("MAODNBR").Value
                                        Else
                                            ' No order number lies after the typed one, so the
                                            ' nearest one before it is used.
                                            Rs2.MovePrevious()
                                            PageBeginItem = Rs2.Fields("MAODNBR").Value
                                        End If
                                    Else
                                        ' Reached when the Before seek finds no key at or below
                                        ' the typed value.
                                        Rs2.Requery()
                                        Rs2.Index = "MAODNBR"
                                        ' As a last resort, use the After position and step back
                                        ' one record.
                                        Rs2.Seek(Trim(TxtNbr(4).Text), SeekEnum.adSeekAfterEQ)
                                        If Not Rs2.EOF Then
                                            Rs2.MovePrevious()
                                            If Not Rs2.BOF Then
                                                PageBeginItem = Rs2.Fields("MAODNBR").Value
                                            Else
                                                ' No order number lies at or before the typed one, so
                                                ' the first one after it is used.
                                                Rs2.MoveNext()
                                                PageBeginItem = Rs2.Fields("MAODNBR").Value
                                            End If
                                        Else
                                            ' PageBeginItem keeps its previous value, and
                                            ' LodrQtRcdShow still runs below.
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                        End If
                                    End If
                                End If
                                LodrQtRcdShow()
                            End If
                    End Select
                End If
            End If
        End With
    End Sub

    Private Sub Text1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        ' All 101 boxes are renumbered, but the arrow and Enter navigation below only moves among
        ' boxes 0 to 4.
        For I = 0 To 100
            Text1(I).TabIndex = I
        Next I
        With sender
            If Para = "ODAD" Or Para = "ODAM" Then
            End If
            If .TabIndex = 0 Then
                ' The numeric-or-blank check runs on every key press in box 0, not only on Enter.
                If Not IsNumeric(Text1(.TabIndex).Text) And Trim(Text1(.TabIndex).Text) <> "" Then
                    Text1(.TabIndex).Text = ""
                    MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
                End If
            End If
            If e.KeyCode = Keys.Up Then
                ' Up stops at box 0 and does not wrap.
                If .TabIndex > 0 Then
                    Text1(.TabIndex - 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ' Down stops at box 4.
                If .TabIndex < 4 Then
                    Text1(.TabIndex + 1).Focus()
                Else
                    Text1(4).Focus()
                End If
            End If
            If e.KeyCode = Keys.Enter Then
                If .TabIndex < 4 Then
                    Text1(.TabIndex + 1).Focus()
                Else
                    ' Enter on box 4 wraps back to box 0.
                    If .TabIndex = 4 Then
                        Text1(0).Focus()
                    End If
                End If
            End If
            If e.KeyCode = Keys.Next Then
            End If
        End With
    End Sub

    Public Sub CallMrpRcdFile()
        ' SelreliaTempMrprcd runs before TEMPMRPRCD.MDB in ModrDir is opened.
        SelreliaTempMrprcd()
        MdbAuto = ModrDir & "TEMPMRPRCD.MDB;"
        SqlAuto = "TABLE1"
        ConnAuto = New Connection
        RsAuto = New Recordset
        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & " Jet OLEDB:Database Password=" & PSWD & ";")
        RsAuto.CursorLocation = CursorLocationEnum.adUseServer
        ' MrpRcdShow reads RsAuto through the MRPNBR index.
        RsAuto.Index = "MRPNBR"
        RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        MrpRcdShow()
    End Sub


End Class
