' Closes the form's numbered ADO recordsets and connections, and rebuilds the PI record Access
' database when its structure changes. CallPiQtRcdFile opens recordset slot 2 on the PIRECORD
' table, and first calls PiRcOldToNew if a conversion is pending and the user agrees. PiRcOldToNew
' renames the old files aside and copies each PINUMBER row into the new file. Each slot has an
' RsOpN flag, and "Y" marks it open. CloseRsConn checks these flags, and the exit and return
' buttons call it before handing control back to the EXPALL form.
Imports System
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recordsets are closed before the form is disposed and EXPALL is shown again.
    ''' </summary>
    Private Sub CmdEnd_Click1(sender As Object, e As EventArgs) Handles CmdEnd.Click
        CloseRsConn()
        Dispose()
        Me.Close()
        My.Forms.EXPALL.Show()
    End Sub
    ''' <summary>
    ''' Covers slots 1 to 10 and 21 only. A slot is closed only when its flag is "Y", and the flag
    ''' is then cleared, so a second call does nothing.
    ''' </summary>
    Public Sub CloseRsConn()
        ' In LOCAL and AZURE modes, CallPiQtRcdFile opens Rs2 on the shared TempConn rather than
        ' its own connection. So the Else branch closes only the recordsets and leaves the
        ' connections open.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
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
            If RsOp21 = "Y" Then
                Rs21.Close()
                Conn21.Close()
                RsOp21 = ""
            End If
        Else
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
            If RsOp21 = "Y" Then
                Rs21.Close()
                RsOp21 = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps two generations of the file. PIRECORDOLD2 is deleted, PIRECORDOLD becomes
    ''' PIRECORDOLD2, and PIRECORD becomes PIRECORDOLD. Each step runs only if its source file
    ''' exists.
    ''' </summary>
    Public Sub PiRcOldToNew()
        If Trim$(Dir(OperDir & "PIRECORDOLD2.MDB")) <> "" Then
            Kill(OperDir & "PIRECORDOLD2.MDB")
        End If
        If Trim$(Dir(OperDir & "PIRECORDOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORDOLD.MDB", "PIRECORDOLD2.MDB")
        End If
        If Trim$(Dir(OperDir & "PIRECORD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORD.MDB", "PIRECORDOLD.MDB")
        End If
        ' AdoPiRcFile runs after the rename and before PIRECORD.MDB is opened below.
        AdoPiRcFile()
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Mdb18 = OperDir & "PIRECORD.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        ' Table-direct with a server cursor and the PINUMBER index is what allows Seek to be used
        ' on Rs18 in the loop.
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "PIRECORDOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        ' Each row of the old file is looked up by PINUMBER in the new one. For example, with 3
        ' old rows the title counts from 1 to 3.
        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Not Rs15.EOF
                Me.Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                ' Rs18 is requeried and re-indexed before each Seek, so rows added on earlier
                ' passes can be found.
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                Rs18.Seek(NPINO, SeekEnum.adSeekFirstEQ)
                ' Only PINUMBERs missing from the new file get a row, so duplicate numbers in the
                ' old file produce a single new row.
                If Rs18.EOF = True Then
                    If Rs18.EOF = True Then
                        Rs18.AddNew()
                        ' Every field is given a default so the blank row can be saved: 202 is
                        ' ADO's adVarWChar text type, which gets an empty string, and every other
                        ' type gets 0. The row is then updated again after
                        ' PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields has run.
                        For As1 As Integer = 0 To Rs18.Fields.Count - 1 Step 1
                            If Rs18.Fields(As1).Type = 202 Then
                                Rs18.Fields(As1).Value = ""
                            Else
                                Rs18.Fields(As1).Value = 0
                            End If
                        Next As1
                        Rs18.Update()
                        PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()

                        Rs18.Update()
                    End If
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
        End If
        Rs15.Close()
        Rs15 = Nothing
        Conn15.Close()
        Conn15 = Nothing
        ' Setting the flags to "N" rather than "Y" means CloseRsConn skips these slots; it does
        ' not handle slots 15 and 18 anyway.
        RsOp15 = "N"
        Rs18.Close()
        Rs18 = Nothing
        RsOp18 = "N"
        Conn18.Close()
        Conn18 = Nothing

    End Sub
    ''' <summary>
    ''' CallCstmList always runs first. The rest either opens Rs2 or, if the user declines the
    ''' conversion, exits with DontDoNow set to "Y".
    ''' </summary>
    Public Sub CallPiQtRcdFile()
        CallCstmList()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            ' DontDoNow is assigned only in this branch. When no change is pending, its existing
            ' value decides whether Rs2 is opened below.
            If PiRcChange = "Y" Then
                ' The ENT and PRO case types run the conversion without asking. All other case
                ' types must answer Yes to the prompt, which asks the other workstations to leave
                ' the system.
                If CaseType <> "ENT" And CaseType <> "PRO" Then
                    MsgResponse = MsgBox("系統要修改官票記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", vbYesNo)
                    If MsgResponse = vbNo Then
                        DontDoNow = "Y"
                        Exit Sub
                    Else
                        DontDoNow = "N"
                        PiRcOldToNew()
                    End If
                Else
                    DontDoNow = "N"
                    PiRcOldToNew()
                End If
            End If
            If DontDoNow <> "Y" Then
                AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If
        Else
            ' The file is created only if it is missing, and CheckDbConnecting runs before Rs2 is
            ' opened on TempConn.
            TempMdb = OperDir & "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            If Trim$(Dir(TempMdb)) = "" Then
                AdoPiRcFile()
            End If
            Me.Text = "系統開擋案 1"
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' Rs2None is set to "Y" when MoveFirst raises error 3021, and to "" otherwise.
        If DontDoNow <> "Y" Then
            On Error GoTo L0
            Rs2.MoveFirst()
L0:
            If Err.Number = 3021 Then
                '沒有資料
                Rs2None = "Y"
            Else
                Rs2None = ""
            End If
        Else
            Exit Sub
        End If
    End Sub
    Private Sub CmdReturn0_Click(sender As Object, e As EventArgs) Handles CmdReturn1.Click, CmdReturn0.Click
        ' Outside the ODPRNT and FALST parameters and the CHOITEM print form, the return buttons
        ' do nothing.
        If Para = "ODPRNT" Or Para = "FALST" Or PRTFORM = "CHOITEM" Then
            CloseRsConn()
            Me.Close()
            My.Forms.EXPALL.Show()
        End If
    End Sub
    ''' <summary>
    ''' Each number box click sets T1 to that box's index, from 0 to 4.
    ''' </summary>
    Private Sub TxtNbr0_Click(sender As Object, e As EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub
    Private Sub TxtNbr1_Click(sender As Object, e As EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub
    Private Sub TxtNbr2_Click(sender As Object, e As EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub
    Private Sub TxtNbr3_Click(sender As Object, e As EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub
    Private Sub TxtNbr4_Click(sender As Object, e As EventArgs) Handles TxtNbr4.Click
        T1 = 4
    End Sub
End Class
