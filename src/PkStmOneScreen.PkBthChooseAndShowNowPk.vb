' Lets the user pick a P/I record, choose a packing batch for it, and load that batch's packing
' lines. PiQtRcdSeek looks up the P/I in Rs2 and copies its header values into shared form fields.
' It then either hands off to PkBthChoose or opens the P/I file. PkBthChoose scans batch database
' files named by batch number plus P/I number and sets the range of the batch selector. Pressing
' Enter in the selector runs ShowNowPkOnly, which opens the batch, rebuilds its totals and carton
' numbering, and passes on to PkItemChoose. The RsOp flags record which recordsets are open and
' decide what gets reopened.
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form


    Public Sub PiQtRcdSeek()

        ' Runs only when the form is in the ODQTRCD display state; otherwise the call does
        ' nothing.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(TextRs2Seek.Text)
            ' Seek uses Rs2's current index, and landing on EOF is how a missing key is detected.
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
                Exit Sub
            End If
            '預防空白欄位有Null值--->
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    ' Field type 202 is ADO adVarWChar, so text fields get an empty string and
                    ' every other type gets zero.
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next

            If ChangePkBth = "Y" Then
                ' HeadPino is replaced only when a batch change was requested, and ShowNowPkOnly
                ' later uses it to name the batch files.
                HeadPino = Rs2.Fields("PINUMBER").Value
            End If

            PINO = Rs2.Fields("PINUMBER").Value
            MCSODR = Rs2.Fields("CSODR").Value
            OPINO = Rs2.Fields("PINUMBER").Value
            MCSTM = Rs2.Fields("TLE").Value
            MCNTY = Rs2.Fields("COUNTRY").Value
            MQDLR = Rs2.Fields("QDLR").Value
            MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value
            MPUMK = Rs2.Fields("PUMRK").Value
            MPTERM = Rs2.Fields("PTERM").Value
            MPFT = Rs2.Fields("QPFT").Value
            MDCI = Rs2.Fields("AM").Value
            MCAC = Rs2.Fields("QCAC").Value
            MFRT = Rs2.Fields("FREIGHT").Value
            MINS = Rs2.Fields("INSUR").Value
            ' A blank SHMK is defaulted by version: "2" for CN and "1" otherwise. FRTCAC always
            ' ends up equal to the stored SHMK.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If

            ' Writes back both the Null replacements and any SHMK default.
            Rs2.Update()
            If ChangePkBth = "Y" Then
                PkBthChoose()
                ' ChangePkBth is cleared once the chooser is set up, so the next seek takes the
                ' CallRs5PiFile path.
                ChangePkBth = ""
            Else

                CallRs5PiFile()
            End If
        End If
    End Sub

    Public Sub PkBthChoose()

        Dim ThePkBth As Integer
        OPKTRN = 1

        ThePkBth = 1
        ' Probes batch files 1, 2, 3 and so on (for example "1" + PINO + ".MDB") and stops at the
        ' first missing number. NewPkTrn is left as the highest consecutive batch found, or 0 when
        ' batch 1 is absent. The "##" format adds no padding, so batch 12 gives "12".
        Do While ThePkBth <> 0
            PKNO = Format(ThePkBth, "##") + PINO
            If Trim(Dir(OPKDIR & PKNO + ".MDB")) <> "" Then
                NewPkTrn = ThePkBth
                ThePkBth = ThePkBth + 1
            Else
                If ThePkBth = 1 Then
                    NewPkTrn = 0
                End If
                ThePkBth = 0
            End If
        Loop

        ' Worked example: if batches 1 and 2 exist, NewPkTrn is 2 and OPKTRN is 1, so the else
        ' branch sets PKTRN to "2". If no batch files exist, PK1ST becomes "Y" and PKTRN becomes
        ' "1".
        If (OPKTRN = 1 And NewPkTrn = 0) Then
            PK1ST = "Y"
        ElseIf (OPKTRN = 1 And NewPkTrn = 1) Then
            PK1ST = "N"
            PKTRN = "1"
        Else
            PK1ST = "N"

            If NewPkTrn < OPKTRN Then
                PKTRN = Format(OPKTRN, "##")
            Else
                PKTRN = Format(NewPkTrn, "##")
            End If
        End If
        If PK1ST <> "Y" Then
            PKTRN = PKTRN
        Else
            PKTRN = "1"
        End If

        CHKPKNO = PKTRN & PINO

        ' Only checks whether the batch's TABLE1 holds any rows. A missing file counts as empty.
        If Trim(Dir(OPKDIR + CHKPKNO + ".MDB")) <> "" Then
            Mdb11 = OPKDIR + CHKPKNO + ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            ' Option 512 is adCmdTableDirect, so TABLE1 is opened as a table with the ITMREC index
            ' already assigned.
            Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            RsOp11 = "Y"
            If Rs11.BOF Or Rs11.EOF Then
                NowPkNoRec = "Y"
            Else
                NowPkNoRec = "N"
            End If
            Rs11.Close()
            Conn11.Close()
            RsOp11 = "N"
        Else
            NowPkNoRec = "Y"
        End If

        ChosePkBth.Minimum = 1
        ChosePkBth.Maximum = 15
        ' If the latest batch is empty, the user can only reopen existing batches. Otherwise one
        ' more number is allowed for a new batch; for example, PKTRN "2" with rows gives a range
        ' of 1 to 3.
        If (NowPkNoRec = "Y") Then
            ChosePkBth.Maximum = PKTRN
        Else
            ChosePkBth.Maximum = PKTRN + 1
        End If

        BtnVideo1.Visible = True
        ' Value is set after Minimum and Maximum so that it falls inside the new range.
        ChosePkBth.Value = PKTRN
        PanelRs2Pirc.Visible = False
        ChosePkBth.BackColor = Color.Yellow
        ChosePkBth.Focus()
    End Sub

    Private Sub ChosePkBth_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ChosePkBth.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Closing Rs1 here clears RsOp1, so ShowNowPkOnly reopens it through CallRs1Pk for the
            ' chosen batch rather than reusing the previous one.
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If

            BtnVideo1.Visible = False
            PKTRN = ChosePkBth.Value
            PKNO = Format(CDbl(PKTRN), "##") + HeadPino
            NowOPerType = "PK"
            ShowNowPkOnly()
        End If
    End Sub
    Public Sub ChooseNowPkBth()

    End Sub

    '*****************************************************************************************************
    Public Sub ShowNowPkOnly()
        Dim J As Integer
        Dim W As Integer
        For W = 0 To 10

            LblExp(W).Visible = False
        Next
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False
        PanelExplain.Visible = False

        ' PKNO is rebuilt from the chosen batch and the head P/I, replacing the value set by the
        ' key handler.
        PKNO = PKTRN & HeadPino
        LabelNowPi.Text = "目前主P/I: " & HeadPino
        LabelNowPk.Text = "目前裝箱單 " & PKNO
        If RsOp1 <> "Y" Then
            CallRs1Pk()
        End If
        If RsOp5 <> "Y" Then
            CallRs5PiFile()
        End If
        ' WrongQty is checked after the recordsets are opened. When it is "Y", this form closes
        ' and EXPALL is shown instead.
        If WrongQty = "Y" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        Else
            ' PKRCN renumbers ITMREC from 1 in visiting order, and all totals are rebuilt from
            ' zero on every call.
            PKRCN = 1

            TTNW = 0.0
            TTGW = 0.0
            TTMEA = 0.0
            TTPKG = 0.0
            LASTPKG = 0

            If Rs1.EOF = False And Rs1.BOF = False Then


                Para2 = "AM"
                AmDLTrn = "1"
                Text20.Enabled = False          ' E NO.
                Text21.Enabled = False          ' ARTICLE NO. #1
                Text22.Enabled = False          ' DESCRIPTION:
                Text23.Enabled = False          ' COMPOSITION:
                Text24.Enabled = False          ' GSM2

                Rs1.MoveFirst()
                Do While Rs1.EOF <> True
                    '預防空白欄位有Null值--->
                    For J = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(J).Value) Then
                            If Rs1.Fields(J).Type = 202 Then
                                Rs1.Fields(J).Value = ""
                            Else
                                Rs1.Fields(J).Value = 0
                            End If
                            Rs1.Update()
                        End If

                    Next
                    Me.Text = "統計材積重量...."
                    PkTailChr = Rs1.Fields("PKTL").Value
                    If (Rs1.Fields("TNW").Value <> 0) Then TTNW = TTNW + Rs1.Fields("TNW").Value

                    If (Rs1.Fields("TGW").Value <> 0) Then TTGW = TTGW + Rs1.Fields("TGW").Value

                    If (Rs1.Fields("TMEA").Value <> 0) Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value

                    ' A carton range counts inclusively: PK1 5 and PK2 8 add 4 to TTPKG, store 4
                    ' in CTN1 and set LASTPKG to 8. A lone PK1 counts as one carton, and a line
                    ' with PK1 zero adds nothing.
                    If (Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0) Then
                        TTPKG = (TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
                        Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1

                        LASTPKG = Rs1.Fields("PK2").Value
                    ElseIf Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                        Rs1.Fields("CTN1").Value = 1

                        LASTPKG = Rs1.Fields("PK1").Value
                    End If
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    Call JudgeEachPkgType()

                    ' Requery moves the cursor back to the first record, so the index is
                    ' reassigned and Seek on the ITMREC just written finds this row again before
                    ' MoveNext advances. A failed seek ends the walk.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKRCN)
                    If Rs1.EOF = False Then
                        Rs1.MoveNext()

                    Else
                        Exit Do
                    End If

                    PKRCN = PKRCN + 1

                Loop

            Else
                ' An empty batch goes into AD mode with InputTrn "1", while a batch with rows uses
                ' AM with the item text boxes locked.
                InputTrn = "1"
                Para2 = "AD"
            End If
            ' Both paths end in PkItemChoose, with the PKAM display state set and BeginShowRs1 set
            ' to "Y".
            NowOPerType = "PK"
            TxtR1Show = "PKAM"
            BeginShowRs1 = "Y"
            PkItemChoose()

        End If
    End Sub

End Class
