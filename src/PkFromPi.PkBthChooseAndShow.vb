' Finds a PI record in Rs2, copies its header fields into ExpTableStru, and then either lets the
' user pick a packing batch or goes straight to showing the current packing list. PiQtRcdSeek
' fills null fields and sets a default SHMK before saving. PkBthChoose probes numbered .MDB files
' to find the highest batch, checks whether that file has rows, and sets the ChosePkBth range.
' Pressing Enter on ChosePkBth closes Rs1 and calls ShowNowPkPi. ShowNowPkPi opens Rs1 and Rs5 if
' they are not open, renumbers and totals each packing row, and refreshes the display. These steps
' share form and module fields such as ExpTableStru, HeadPino, ChangePkBth and the RsOp flags.
Option Explicit On

Imports ADODB

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    Public Sub PiQtRcdSeek()
        ' Nothing happens unless the view mode is ODQTRCD.
        If TxtR1Show = "ODQTRCD" Then
            ' Seek looks up the value in the text box on Rs2's current index. If no record
            ' matches, Rs2 is left at EOF.
            Rs2.Seek(TextRs2Seek.Text) 'PINO
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' Null fields are replaced so the assignments and Trim below never receive DBNull.
                ' Type 202 is ADO's adVarWChar, so text fields become "" and every other field
                ' becomes 0.
                For B = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields.Item(B).Value) Then
                        If Rs2.Fields.Item(B).Type = 202 Then
                            Rs2.Fields.Item(B).Value = ""
                        Else
                            Rs2.Fields.Item(B).Value = 0
                        End If
                    End If
                Next
                ' HeadPino is set only when the batch is being changed. It later becomes the
                ' suffix of PKNO in ChosePkBth_KeyDown and ShowNowPkPi.
                If ChangePkBth = "Y" Then HeadPino = Rs2.Fields("PINUMBER").Value
                ExpTableStru.PINO = Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSODR = Rs2.Fields("CSODR").Value
                ExpTableStru.OPINO = Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSTM = Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = Rs2.Fields("COUNTRY").Value
                ExpTableStru.MQDLR = Rs2.Fields("QDLR").Value
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPUMK = Rs2.Fields("PUMRK").Value
                ExpTableStru.MPTERM = Rs2.Fields("PTERM").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MINS = Rs2.Fields("INSUR").Value
                ' An empty SHMK gets the default "2" in the CN version and "1" otherwise. The
                ' default is written both to the record and to FRTCAC.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2"
                        ExpTableStru.FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1"
                        ExpTableStru.FRTCAC = "1"
                    End If
                Else
                    ExpTableStru.FRTCAC = Rs2.Fields("SHMK").Value
                End If
                ' Update saves the null replacements and any SHMK default that was set.
                Rs2.Update()
                ' ChangePkBth is cleared after the chooser is shown, so the next seek goes
                ' straight to the display branch.
                If ChangePkBth = "Y" Then
                    PkBthChoose()
                    ChangePkBth = ""
                Else
                    CallRs5PiFile()
                    ShowNowPkPi()
                End If
            End If
        End If
    End Sub
    Public Sub PkBthChoose()
        ' OPKTRN is always 1 here, so the branches below in effect compare NewPkTrn with 1.
        OPKTRN = 1
        Dim X As Integer
        X = 1
        ' The loop probes 1PINO, 2PINO and so on in OPKDIR until a file is missing. Format(X,
        ' "##") adds no leading zero. NewPkTrn ends as the last number that exists, or 0 if none
        ' does. Example: files 1 and 2 exist but 3 does not, so NewPkTrn = 2.
        Do While X <> 0
            ExpTableStru.PKNO = Format(X, "##") + ExpTableStru.PINO
            If Trim(Dir(ProSinMdl01.OPKDIR + ExpTableStru.PKNO + ".MDB")) <> "" Then
                NewPkTrn = X
                X = X + 1
            Else
                If X = 1 Then
                    NewPkTrn = 0
                End If
                X = 0
            End If
        Loop
        ' No file gives PK1ST "Y". One file gives PKTRN "1". With more files, NewPkTrn is always
        ' at least OPKTRN, so PKTRN becomes NewPkTrn as text; in the example above that is "2".
        If OPKTRN = 1 And NewPkTrn = 0 Then
            ExpTableStru.PK1ST = "Y"
        ElseIf OPKTRN = 1 And NewPkTrn = 1 Then
            ExpTableStru.PK1ST = "N"
            ExpTableStru.PKTRN = "1"
        Else
            ExpTableStru.PK1ST = "N"
            If NewPkTrn >= OPKTRN Then
                ExpTableStru.PKTRN = Format(NewPkTrn, "##")
            Else
                ExpTableStru.PKTRN = Format(OPKTRN, "##")
            End If
        End If
        If ExpTableStru.PK1ST <> "Y" Then
            ExpTableStru.PKTRN = ExpTableStru.PKTRN
        Else
            ExpTableStru.PKTRN = "1"
        End If
        ' CHKPKNO names the highest batch file. Whether that file has rows decides whether one
        ' more batch may be offered.
        CHKPKNO = ExpTableStru.PKTRN & ExpTableStru.PINO
        If Trim(Dir(ProSinMdl01.OPKDIR + CHKPKNO + ".MDB")) <> "" Then
            Mdb11 = ProSinMdl01.OPKDIR + CHKPKNO + ".MDB" & ";"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            ' A server-side cursor with adCmdTableDirect is needed before the Index setting can be
            ' used on this recordset.
            Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
            ' An empty TABLE1, or a missing file in the Else branch, marks the batch as having no
            ' records.
            If Rs11.BOF = True Or Rs11.EOF = True Then
                ExpTableStru.NowPkNoRec = "Y"
            Else
                ExpTableStru.NowPkNoRec = "N"
            End If
            Rs11.Close()
            Conn11.Close()
            RsOp11 = "N"
        Else
            ExpTableStru.NowPkNoRec = "Y"
        End If
        ' If the highest batch is empty, the user cannot go beyond it; otherwise one new batch
        ' number is allowed. PKTRN is a string and is converted implicitly. Example: PKTRN "2"
        ' with rows gives a range of 1 to 3 and a default of 2.
        If ExpTableStru.NowPkNoRec = "Y" Then
            ChosePkBth.Maximum = ExpTableStru.PKTRN
        Else
            ChosePkBth.Maximum = ExpTableStru.PKTRN + 1
        End If

        ChosePkBth.Minimum = 1
        ChosePkBth.Value = ExpTableStru.PKTRN
        ' The PI panel is hidden and the chooser is highlighted. The choice is confirmed with
        ' Enter in ChosePkBth_KeyDown.
        PanelRs2Pirc.Visible = False
        ChosePkBth.BackColor = Color.Yellow
        ChosePkBth.Focus()
    End Sub
    Private Sub ChosePkBth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChosePkBth.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Any open packing recordset is closed because ShowNowPkPi calls CallRs1Pk only when
            ' RsOp1 is not "Y". This makes it reopen Rs1 for the chosen batch.
            If ProSinMdl01.RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ExpTableStru.PKTRN = ChosePkBth.Value
            ExpTableStru.PKNO = Format(CDbl(ExpTableStru.PKTRN), "##") + HeadPino
            ShowNowPkPi()
        End If
    End Sub

    Public Sub ChooseNowPkBth()

    End Sub
    Public Sub ShowNowPkPi()
        For C = 0 To 10
            LblExp(C).Visible = False
        Next
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False
        ' PKNO is rebuilt by plain concatenation. PKTRN carries no leading zero, so the name
        ' matches the file names probed by PkBthChoose.
        ExpTableStru.PKNO = ExpTableStru.PKTRN & HeadPino
        If ProSinMdl01.RsOp1 <> "Y" Then
            CallRs1Pk()
        End If
        If ProSinMdl01.RsOp5 <> "Y" Then
            CallRs5PiFile()
        End If
        ' When WrongQty is "Y", the connections are closed, this form closes and EXPALL is shown
        ' instead of the packing list.
        If WrongQty = "Y" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            ' The row counter and all totals are reset before each pass over Rs1.
            PKRCN = 1
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            If Not Rs1.EOF And Not Rs1.BOF Then
                Rs1.MoveFirst()
                Do While Not Rs1.EOF
                    ' The same null replacement is applied to each packing row, and the row is
                    ' saved after each field that is replaced.
                    For B = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields.Item(B).Value) = True Then
                            If Rs1.Fields.Item(B).Type = 202 Then
                                Rs1.Fields.Item(B).Value = ""
                            Else
                                Rs1.Fields.Item(B).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next
                    Text = "統計材積重量...."
                    PkTailChr = Rs1.Fields("PKTL").Value
                    If Rs1.Fields("TNW").Value <> 0 Then
                        TTNW = TTNW + Rs1.Fields("TNW").Value
                    End If
                    If Rs1.Fields("TGW").Value <> 0 Then
                        TTGW = TTGW + Rs1.Fields("TGW").Value
                    End If

                    If Rs1.Fields("TMEA").Value <> 0 Then
                        TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    End If
                    ' A row with both PK1 and PK2 covers packages PK1 through PK2 inclusive: PK1 3
                    ' and PK2 7 give CTN1 5, add 5 to TTPKG and set LASTPKG to 7. A row with only
                    ' PK1 counts as one package. A row with neither is not counted.
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        LASTPKG = Rs1.Fields("PK2").Value
                    Else
                        If Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + 1
                            Rs1.Fields("CTN1").Value = 1
                            LASTPKG = Rs1.Fields("PK1").Value
                        End If
                    End If
                    ' ITMREC is renumbered 1, 2, 3 and so on in reading order.
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    Call JudgeEachPkgType()
                    ' Requery resets the cursor, so the loop seeks back to the row just numbered
                    ' through the ITMREC index and then steps to the next row. If that seek
                    ' misses, the loop ends.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKRCN)
                    If Not Rs1.EOF() Then
                        Rs1.MoveNext()
                    Else
                        Exit Do
                    End If
                    PKRCN = PKRCN + 1
                Loop
            End If
            ShowMain()
            For CXL = 0 To 10
                LblExp(CXL).Visible = False
            Next CXL
            BtnShowPi.Enabled = True
            BtnChRs1Size.Enabled = True
            ' TxtR1Show is set to PKAM before PkItemChoose and to ODAM after it.
            TxtR1Show = "PKAM"
            BeginShowRs1 = "Y"
            PkItemChoose()
            TxtR1Show = "ODAM"
            BeginShowRs5 = "Y"

            ' In PK mode the Rs5 size button is disabled and the add-in PI view is used instead of
            ' PiItemShow.
            If NowOPerType = "PK" Then
                BtnChRs5Size.Enabled = False
                PiItemShowForPkaddIn()
            Else
                BtnChRs5Size.Enabled = True
                PiItemShow()
            End If
        End If
    End Sub

End Class
