' Looks up a P/I record, picks a packing batch by checking for numbered per-batch .MDB files, then
' loads and totals that batch's packing lines. PiQtRcdSeek seeks Rs2, fills nulls, copies the
' record into shared variables and then hands off either to PkBthChoose or to CallRs5PiFile.
' PkBthChoose finds the highest existing batch file and sets up the ChosePkBth selector. Pressing
' Enter in the selector sets PKTRN and PKNO and calls ShowNowPkOnly, which renumbers and totals
' the Rs1 rows before PkItemChoose. The steps share state through variables such as PINO,
' HeadPino, PKTRN, ChangePkBth and the RsOp flags.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    Dim PKRCN As Object
    Dim LASTPKG As Object
    Dim BeginShowRs1 As Object


    Sub PiQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            ' adSeekFirstEQ goes to the first exact match on Rs2's current index; EOF afterwards
            ' means there was no match.
            Rs2.Seek(TextRs2Seek.Text, ADODB.SeekEnum.adSeekFirstEQ) : If Rs2.EOF Then : MsgBox("NOT FOUND !!") : Exit Sub :
            Else : Dim x As Integer
                ' Nulls are replaced so the CStr and numeric reads below don't hit DBNull. Type
                ' 202 is ADO's adVarWChar, so text fields get "" and all others get 0; Rs2.Update
                ' saves these changes.
                For x = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(x).Value) Then
                        If Rs2.Fields(x).Type = 202 Then
                            Rs2.Fields(x).Value = ""
                        Else
                            Rs2.Fields(x).Value = 0
                        End If
                    End If
                Next
                ' HeadPino changes only when a batch change is pending, but PINO and OPINO are
                ' always set.
                If ChangePkBth = "Y" Then HeadPino = CStr(Rs2.Fields("PINUMBER").Value)
                PINO = CStr(Rs2.Fields("PINUMBER").Value)
                MCSODR = CStr(Rs2.Fields("CSODR").Value)
                OPINO = CStr(Rs2.Fields("PINUMBER").Value)
                MCSTM = CStr(Rs2.Fields("TLE").Value)
                MCNTY = CStr(Rs2.Fields("COUNTRY").Value)
                MQDLR = Rs2.Fields("QDLR").Value
                MRATE = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = CStr(Rs2.Fields("PUMRK").Value)
                MPTERM = Rs2.Fields("PTERM").Value
                MPFT = Rs2.Fields("QPFT").Value
                MDCI = Rs2.Fields("AM").Value
                MCAC = Rs2.Fields("QCAC").Value
                MFRT = Rs2.Fields("FREIGHT").Value
                MINS = Rs2.Fields("INSUR").Value
                ' A blank SHMK is given a default that depends on Version ("2" under CN, otherwise
                ' "1"). FRTCAC always ends up matching the stored value.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2" : FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1" : FRTCAC = "1"
                    End If
                Else
                    FRTCAC = CStr(Rs2.Fields("SHMK").Value)
                End If
                Rs2.Update()
                ' This is a single-line If, so both PkBthChoose and the clearing of ChangePkBth
                ' run only when it is "Y".
                If ChangePkBth = "Y" Then PkBthChoose() : ChangePkBth = "" Else CallRs5PiFile()
            End If
        End If
    End Sub

    Public Sub PkBthChoose()
        OPKTRN = 1
        Dim I As Integer = 1
        Do While I
            PKNO = Format(I, "##") + PINO
            If Trim(Dir(OPKDIR + PKNO + ".MDB", FileAttribute.Normal)) <> "" Then
                NewPkTrn = I : I += 1
            Else
                If I = 1 Then : NewPkTrn = 0 : End If
                I = 0
            End If
        Loop
        ' OPKTRN is 1 here. No file gives PK1ST "Y" and PKTRN "1", one file gives "1", and
        ' otherwise NewPkTrn wins, so a NewPkTrn of 2 gives PKTRN "2".
        If OPKTRN = 1 And NewPkTrn = 0 Then : PK1ST = "Y"
        Else
            If OPKTRN = 1 And NewPkTrn = 1 Then : PK1ST = "N" : PKTRN = "1"
            Else
                PK1ST = "N"
                If NewPkTrn >= OPKTRN Then : PKTRN = Format(NewPkTrn, "##") : Else : PKTRN = Format(OPKTRN, "##") : End If
            End If
        End If
        If PK1ST = "Y" Then : PKTRN = "1" : Else : PKTRN = PKTRN : End If
        CHKPKNO = PKTRN & PINO
        ' The chosen batch database is opened only to test whether TABLE1 has any rows, and it is
        ' closed again at once. If the file is absent, NowPkNoRec keeps its earlier value.
        If Trim(Dir(OPKDIR + CHKPKNO + ".MDB", FileAttribute.Normal)) <> "" Then
            Mdb11 = OPKDIR + CHKPKNO + ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";", "", "", -1)
            Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
            If Rs11.BOF Or Rs11.EOF Then : NowPkNoRec = "Y" : Else : NowPkNoRec = "N" : End If
            Rs11.Close()
            Conn11.Close()
            RsOp11 = "N"
        End If
        If NowPkNoRec = "Y" Then
            ChosePkBth.Maximum = PKTRN
        Else
            ChosePkBth.Maximum = PKTRN + 1
        End If
        BtnVideo1.Visible = True
        ' The selector ends up limited to 1..15 and starts at PKTRN. Focus puts the user there so
        ' that Enter reaches ChosePkBth_KeyDown.
        ChosePkBth.Minimum = 1
        ChosePkBth.Maximum = 15
        ChosePkBth.Value = PKTRN
        PanelRs2Pirc.Visible = False : ChosePkBth.BackColor = Color.Yellow : ChosePkBth.Focus()
    End Sub

    Private Sub ChosePkBth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChosePkBth.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Rs1 is closed so that ShowNowPkOnly, which tests RsOp1, reopens it for the newly
            ' chosen batch.
            If RsOp1 = "Y" Then : Rs1.Close() : Conn1.Close() : RsOp1 = "N" : End If
            BtnVideo1.Visible = False
            PKTRN = ChosePkBth.Value
            PKNO = Format(CDbl(PKTRN), "##") & HeadPino
            NowOPerType = "PK" : ShowNowPkOnly()
        End If
    End Sub

    Sub ChooseNowPkBth()

    End Sub

    Public Sub ShowNowPkOnly()
        Dim x As Integer
        ' LblExp entries 0 to 10 are hidden.
        For x = 0 To 10
            LblExp(x).Visible = False
        Next
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False : PanelExplain.Visible = False : PKNO = PKTRN & HeadPino
        LabelNowPi.Text = "目前主P/I: " & HeadPino
        LabelNowPk.Text = "目前裝箱單 " & PKNO
        ' Each recordset is opened only if its flag shows it isn't open already.
        If RsOp1 <> "Y" Then : CallRs1Pk() : End If
        If RsOp5 <> "Y" Then : CallRs5PiFile() : End If
        ' When WrongQty is "Y", this screen closes and EXPALL is shown instead.
        If WrongQty = "Y" Then
            CloseRsConn() : Me.Close() : EXPALL.Show()
        Else
            OPINO = PINO
            PKRCN = 1 : TTNW = 0 : TTGW = 0
            TTMEA = 0 : TTPKG = 0 : LASTPKG = 0
            ' If there are existing rows, the screen enters the "AM" mode with the inputs
            ' disabled. An empty batch enters "AD" with InputTrn "1".
            If Rs1.EOF = False And Rs1.BOF = False Then
                Para2 = "AM" : AmDLTrn = "1"
                Text20.Enabled = False : Text21.Enabled = False
                Text22.Enabled = False : Text23.Enabled = False
                Text24.Enabled = False : Text25.Enabled = False
                Text26.Enabled = False : Text27.Enabled = False
                Text28.Enabled = False : Text29.Enabled = False
                Text210.Enabled = False : Rs1.MoveFirst()
                Do While Rs1.EOF = False
                    Dim I As Integer
                    For I = 0 To Rs1.Fields.Count - 1
                        ' Each null field that is filled in is saved immediately with Update.
                        If IsDBNull(Rs1.Fields(I).Value) Then
                            If Rs1.Fields(I).Type = 202 Then
                                Rs1.Fields(I).Value = ""
                            Else
                                Rs1.Fields(I).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next
                    Me.Text = "統計材積重量...." : PkTailChr = Rs1.Fields("PKTL").Value
                    If Rs1.Fields("TNW").Value <> 0 Then : TTNW = TTNW + Rs1.Fields("TNW").Value : End If
                    If Rs1.Fields("TGW").Value <> 0 Then : TTGW = TTGW + Rs1.Fields("TGW").Value : End If
                    If Rs1.Fields("TMEA").Value <> 0 Then : TTMEA = TTMEA + Rs1.Fields("TMEA").Value : End If
                    ' A package range counts PK2-PK1+1 cartons. For example, PK1 5 and PK2 8 give
                    ' 4 cartons, set CTN1 to 4 and LASTPKG to 8. PK1 alone counts as 1 carton, and
                    ' both zero counts nothing.
                    If (Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0) Then
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
                        LASTPKG = Rs1.Fields("PK2").Value
                    Else
                        If Rs1.Fields("PK1").Value <> 0 Then : TTPKG = TTPKG + 1
                            Rs1.Fields("CTN1").Value = 1 : LASTPKG = Rs1.Fields("PK1").Value
                        End If
                    End If
                    ' Rows are renumbered in order as 1, 2, 3 and so on through ITMREC.
                    Rs1.Fields("ITMREC").Value = PKRCN : Rs1.Update()
                    ' Requery resets the position, so the loop seeks back to the row just numbered
                    ' and moves past it. If that seek fails, the loop ends.
                    JudgeEachPkgType() : Rs1.Requery(-1) : Rs1.Index = "ITMREC"
                    Rs1.Seek(PKRCN, ADODB.SeekEnum.adSeekFirstEQ) : If Rs1.EOF = False Then : Rs1.MoveNext() : Else : Exit Do : End If
                    PKRCN = PKRCN + 1
                Loop
            Else
                InputTrn = "1" : Para2 = "AD"
            End If
            ' PkItemChoose runs with the mode flags set here.
            NowOPerType = "PK" : TxtR1Show = "PKAM" : BeginShowRs1 = "Y" : PkItemChoose()
        End If
    End Sub
End Class
