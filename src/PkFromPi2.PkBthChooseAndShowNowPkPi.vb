' Lets the user pick a P/I from the grid, seek it in Rs2, blank out its null fields and copy its
' header values into ExpTableStru, then either ask for a packing batch or go straight to the
' packing display. Each packing batch is a password-protected Jet .MDB file in OPKDIR, named by
' batch number followed by the P/I number. PkBthChoose probes those files to suggest a batch and
' sets the limits of the ChosePkBth spinner. Pressing Enter on the spinner fixes PKTRN and calls
' ShowNowPkPi, which walks Rs1 to total weights, measures and packages and renumbers ITMREC before
' handing over to the display routines. All of these share form-level state (Rs1, Rs2, the RsOp
' flags, HeadPino, ChangePkBth, TxtR1Show), so the order of calls matters.
Imports ADODB
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form


    Private Sub DGd2_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd2.MouseClick
        '按表格中之P/I 時 
        ' #2 P/GRID RECORDS LOAD TEXTBOX2 AND GO VIA SEEK
        'Grid to Text again so that to press Grid at New day again ok
        If DGd2.CurrentRow Is Nothing Then Exit Sub
        ' Column 0 of the grid holds the P/I number; copying it into TextRs2Seek lets PiQtRcdSeek
        ' seek with the same key.
        TextRs2Seek.Text = DGd2.Item(0, DGd2.CurrentRow.Index).Value
        If Trim(TextRs2Seek.Text) <> "" Then
            DGd2.Rows.Clear()
            ExpTableStru.PINO = Trim(TextRs2Seek.Text)
            Rs2.Seek(TextRs2Seek.Text)
            If Not Rs2.EOF Then
                ' Any PUMRK other than "P" only shows the quotation record, starting from this
                ' PINUMBER; only "P" records go on to the packing steps.
                If Trim(Rs2.Fields("PUMRK").Value) <> "P" Then
                    MsgBox("此張 P/I 還沒下單 !!")
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    PiQtRcdShow()
                Else
                    'GO TO ITEM SEEK
                    PiQtRcdSeek()
                End If
            End If
        End If
    End Sub
    Public Sub PiQtRcdSeek()
        ' FROM DGD ROW SELECT TO RUN
        If TxtR1Show = "ODQTRCD" Then
            '指定顯示內容為數量
            Rs2.Seek(TextRs2Seek.Text)
            ' A Seek that finds no match leaves the recordset at EOF.
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                Dim descexp As Integer
                ' Type 202 is adVarWChar. Null text fields become "" and every other null field
                ' becomes 0, so the Trim calls and assignments below never meet DBNull. The
                ' changes are saved by the Update further down.
                For descexp = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(descexp).Value) Then
                        If Rs2.Fields(descexp).Type = 202 Then '文字欄
                            Rs2.Fields(descexp).Value = ""
                        Else
                            Rs2.Fields(descexp).Value = 0
                        End If
                    End If
                Next

                'PI FILE ' 
                If ChangePkBth = "Y" Then
                    ' HeadPino is set only when a batch change was requested; ShowNowPkPi later
                    ' builds PKNO from it.
                    HeadPino = Rs2.Fields("PINUMBER").Value
                End If
                ExpTableStru.PINO = Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSODR = Rs2.Fields("CSODR").Value 'CUSTOMER S/D R NO
                ExpTableStru.OPINO = Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSTM = Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = Rs2.Fields("COUNTRY").Value

                ExpTableStru.MQDLR = Rs2.Fields("QDLR").Value 'QUOTATION
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value '匯率  
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value '未稅匯率

                ExpTableStru.MPUMK = Rs2.Fields("PUMRK").Value '
                ExpTableStru.MPTERM = Rs2.Fields("PTERM").Value 'NTER TERMS
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value ' PATMMENT TERMS

                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value 'FIELD FREIGHT
                ExpTableStru.MINS = Rs2.Fields("INSUR").Value ' INSUR FIELD
                ' An empty SHMK gets a default that depends on Version: "2" for "CN", otherwise
                ' "1". The default is written back to the record as well as into FRTCAC.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2"
                        ExpTableStru.FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1"
                        ExpTableStru.FRTCAC = "1"
                    End If
                Else
                    ExpTableStru.FRTCAC = Rs2.Fields("SHMK").Value  ' GET FROM NOW PI FILE  '2/18/2009
                End If
                ' Saves the null replacements and any SHMK default to the P/I record.
                Rs2.Update()
                ' ChangePkBth is cleared after the chooser is shown, so the next seek goes
                ' straight to CallRs5PiFile and ShowNowPkPi.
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
    '############################################################################
    Public Sub PkBthChoose()
        ' PKG BATCH CHOOSING
        OPKTRN = 1
        Dim CHKNEWTRN As Integer
        CHKNEWTRN = 1
        ' The loop probes batch files 1, 2, 3 and so on until one is missing. Format(n, "##")
        ' gives no leading zero. For example, if files 1 and 2 exist but 3 does not, NewPkTrn ends
        ' as 2; if none exist, it is 0.
        While CHKNEWTRN <> 0
            ExpTableStru.PKNO = Format(CHKNEWTRN, "##") & ExpTableStru.PINO ' compare PK file 
            If Trim(Dir(OPKDIR & ExpTableStru.PKNO & ".MDB")) <> "" Then
                NewPkTrn = CHKNEWTRN
                CHKNEWTRN = CHKNEWTRN + 1
            Else
                If CHKNEWTRN = 1 Then
                    NewPkTrn = 0
                End If
                CHKNEWTRN = 0
            End If
        End While
        ' OPKTRN was set to 1 just above, so the branch depends only on NewPkTrn: 0 means first
        ' batch, 1 gives PKTRN "1", and 2 or more gives PKTRN equal to NewPkTrn (for example, 2
        ' gives "2").
        If OPKTRN = 1 And NewPkTrn = 0 Then  ' FIRST PK ITEM 
            ExpTableStru.PK1ST = "Y"
        Else
            If OPKTRN = 1 And NewPkTrn = 1 Then  ' 1 6 15/2020
                ExpTableStru.PK1ST = "N"
                ExpTableStru.PKTRN = "1"
            Else

                ExpTableStru.PK1ST = "N"
                If NewPkTrn >= OPKTRN Then  '-1 ' do not add 1    
                    'NO CHOOSE , DEFAULT   '  SUCH AS ADD DATA 01/13/2017
                    ExpTableStru.PKTRN = Format(NewPkTrn, "##") ' PACKING (A SERIAL NUMBER)
                Else
                    ExpTableStru.PKTRN = Format(OPKTRN, "##") ' PACKING (A SERIAL NUMBER)
                    'CAN NOT SELECT MORE TUN CURRENT   11/12/2024
                End If

            End If
        End If
        If ExpTableStru.PK1ST = "Y" Then
            ExpTableStru.PKTRN = "1"
        Else
            ExpTableStru.PKTRN = ExpTableStru.PKTRN
        End If

        ' Opens the suggested batch file only to learn whether it already holds packing records;
        ' the connection is closed again before the sub ends.
        CHKPKNO = ExpTableStru.PKTRN & ExpTableStru.PINO ' CHECK CAN USE OR NOT
        If Trim(Dir(OPKDIR & CHKPKNO & ".MDB")) <> "" Then ' OLD FILE NAME HAVE 
            Mdb11 = OPKDIR & CHKPKNO & ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            ' Mdb11 already ends in ";", so the password key follows it directly in the connection
            ' string.
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs11.CursorLocation = CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
            ' A table with no rows opens with BOF or EOF set, and this marks the batch as empty.
            If Rs11.BOF Or Rs11.EOF Then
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

        ' If the suggested batch is still empty, the user cannot go past it. If it has records,
        ' one more number is allowed to start a new batch. For example, PKTRN "2" with records
        ' gives a maximum of 3. The string PKTRN is converted implicitly here.
        If ExpTableStru.NowPkNoRec = "Y" Then
            ChosePkBth.Maximum = ExpTableStru.PKTRN
        Else
            '有記錄的
            '為新增的再加1
            ChosePkBth.Maximum = ExpTableStru.PKTRN + 1
        End If
        ChosePkBth.Minimum = 1
        ChosePkBth.Value = ExpTableStru.PKTRN  ' default sugest trn
        PanelRs2Pirc.Visible = False  'invisible P/I PANEL
        ChosePkBth.BackColor = Color.Yellow
        ChosePkBth.Focus()
    End Sub


    ''' <summary>
    ''' KeyCode 13 is Enter.
    ''' </summary>
    Private Sub ChosePkBth_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChosePkBth.KeyDown
        If e.KeyCode = 13 Then
            ' Closing Rs1 clears RsOp1, so ShowNowPkPi reopens Rs1 through CallRs1Pk for the newly
            ' chosen batch.
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If

            ExpTableStru.PKTRN = ChosePkBth.Value
            ' ShowNowPkPi rebuilds PKNO from PKTRN and HeadPino, without the Format step.
            ExpTableStru.PKNO = Format(CDbl(ExpTableStru.PKTRN), "##") & HeadPino  ' CONDINTION RUN WHERE ?
            NowOPerType = "PI"
            ShowNowPkPi()
        End If
    End Sub

    Public Sub ChooseNowPkBth()

    End Sub
    '############################################################################
    ' (A)
    ' SHOW FIELD VALUE
    '############################################################################
    Public Sub ShowNowPkPi()

        Dim HIDLBL As Integer
        ' Hides labels 0 to 10 before the totals are recalculated.
        For HIDLBL = 0 To 10
            LblExp(HIDLBL).Visible = False
        Next
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False
        ExpTableStru.PKNO = ExpTableStru.PKTRN & HeadPino
        ' Recordsets are opened only when their RsOp flag shows they are not already open.
        If RsOp1 <> "Y" Then CallRs1Pk()

        If RsOp5 <> "Y" Then CallRs5PiFile()

        ' When WrongQty is "Y", this form closes its connections and returns to EXPALL instead of
        ' totalling.
        If WrongQty = "Y" Then ' 在輸入 P/I CHECK '數量與包裝不等 
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            '' then process ahead
            PKRCN = 1  ' PACKING TOTAL RECORDS NO
            ' The running totals are reset so that each call recounts the whole batch from the
            ' first record.
            TTNW = 0 'CUMULATE CARTON NW
            TTGW = 0 ' GW
            TTMEA = 0 ' MEAS.
            TTPKG = 0 ' TOTAL PACKAGES
            LASTPKG = 0
            ' IF package one > 0 then total pkag = toal pkg +1 with change carton =1
            'ELSE GO NEXT RECORD
            If Not Rs1.EOF And Not Rs1.BOF Then
                Rs1.MoveFirst()
                'GO THROUGH PKG FILE TO COUNT PACKAGES
                Do While Not Rs1.EOF
                    Dim desp As Integer
                    For desp = 0 To Rs1.Fields.Count - 1
                        ' Nulls are replaced in the same way as for Rs2, but each replacement is
                        ' saved straight away, so the additions below never meet DBNull.
                        If IsDBNull(Rs1.Fields(desp).Value) Then
                            If Rs1.Fields(desp).Type = 202 Then '文字欄
                                Rs1.Fields(desp).Value = ""
                            Else
                                Rs1.Fields(desp).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next


                    Me.Text = "統計材積重量...."

                    PkTailChr = Rs1.Fields("PKTL").Value

                    'ITEM WEIGHT AND MEASUR
                    If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                    ' Only non-zero values are added to the weight and measure totals.
                    If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                    If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    ' IF PACKAGE 2 <> 0 AND PACKAGE 1<>0 TO COUNT HOW MANY PAKCGES
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        ' PK1 to PK2 is an inclusive carton range. For example, PK1=5 and PK2=8
                        ' count 4 cartons, store CTN1=4 and leave LASTPKG at 8. A record with only
                        ' PK1 counts as one carton.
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
                    ' ITMREC is renumbered 1, 2, 3 and so on in walk order, so the ITMREC index
                    ' matches the record sequence.
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    'CHECK NEXT RECORDS EXIST OR NOT
                    JudgeEachPkgType()


                    'CHECK NEXT ITEM EXISTAFTER UPDATE
                    Rs1.Requery()
                    ' After the Requery, the index is set again and the walk seeks back to the
                    ' record just numbered, then moves on to the next one. If that seek fails, the
                    ' loop ends.
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKRCN)
                    If Not Rs1.EOF Then
                        Rs1.MoveNext()
                    Else
                        Exit Do ' over First  DO LOOP , but show /
                    End If


                    ' PKRCN advances once per record, and that value is the number given to the
                    ' next record.
                    PKRCN = PKRCN + 1   ' must out from out loop

                Loop
            End If

            ShowMain()  '  DETECT BOTH CONDITIONED , P/S OR P/I
            Dim vh As Integer
            For vh = 0 To 10
                LblExp(vh).Visible = False
            Next
            BtnShowPi.Enabled = True  ' P/I FILE DATA
            BtnChRs1Size.Enabled = True
            ' TxtR1Show is "PKAM" for the packing item pass and is switched to "ODAM" before the
            ' P/I item pass.
            TxtR1Show = "PKAM"  '' -------> ' SHOW 數量
            BeginShowRs1 = "Y"
            PkItemChoose()

            TxtR1Show = "ODAM"  '' -------> ' SHOW 數量
            BeginShowRs5 = "Y"

            ' The Enter handler sets NowOPerType to "PI", so that path uses PiItemShow with
            ' resizing enabled. A "PK" value uses the add-in display and disables resizing.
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
