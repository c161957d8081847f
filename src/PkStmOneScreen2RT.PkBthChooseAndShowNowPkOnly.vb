' Looks up a customer product record and either opens the P/I file or lets the user choose a
' packing batch, then loads that batch's packing list and totals it. PiQtRcdSeek seeks Rs2, turns
' nulls into blanks or zeros, copies fields into form-level variables and saves the record. When
' ChangePkBth is "Y" it calls PkBthChoose, which finds the numbered packing-list MDB files for
' PINO and sets the range of the ChosePkBth control. Pressing Enter there calls ShowNowPkOnly,
' which opens Rs1 and Rs5 when their RsOp flags are not "Y". It then renumbers and totals the Rs1
' rows and hands over to PkItemChoose.
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    ' 有關Pk Stmt資料庫的相關set up  -- 2 begin
    ' Pk Stmt
    ' Pk Stmt
    '
    ' 有關Pk Stmt資料庫的相關set up  -- end

    Sub PiQtRcdSeek() ' 搜尋 ODQTRCD 客戶商品檔資料
        ' The seek runs only while ODQTRCD is the table shown, and uses the text typed in
        ' TextRs2Seek as the index key.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(TextRs2Seek.Text)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' Type 202 is ADO's adVarWChar, so null text fields become "" and all other null
                ' fields become 0. This keeps the Trim and value reads below from meeting DBNull,
                ' and Rs2.Update saves the changes.
                For I = 0 To Rs2.Fields.Count - 1  ' 2011/7/15   將有關字串欄位內容為NULL值變成空白字串，數值欄位變為零
                    If IsDBNull(Rs2.Fields(I).Value) Then
                        If Rs2.Fields(I).Type = 202 Then
                            Rs2.Fields(I).Value = ""  ' DataStr 
                        Else
                            Rs2.Fields(I).Value = 0  ' DataNum
                        End If
                    End If
                Next I
                ' HeadPino is set only on the batch-change path, and the Enter handler and
                ' ShowNowPkOnly later build PKNO from it.
                If ChangePkBth = "Y" Then  ' 2011/2/3
                    HeadPino = Rs2.Fields("PINUMBER").Value
                End If
                PINO = Rs2.Fields("PINUMBER").Value   ' Text
                MCSODR = Rs2.Fields("CSODR").Value   ' Text1
                OPINO = Rs2.Fields("PINUMBER").Value   ' Text8
                MCSTM = Rs2.Fields("TLE").Value   ' Text9
                MCNTY = Rs2.Fields("COUNTRY").Value   ' Text10
                MQDLR = Rs2.Fields("QDLR").Value   ' Text11
                MRATE = Rs2.Fields("RATE").Value   ' Text12
                MQRAT = Rs2.Fields("QRAT").Value   ' Text13
                MPUMK = Rs2.Fields("PUMRK").Value   ' Text8
                MPTERM = Rs2.Fields("PTERM").Value   ' Text12
                MPFT = Rs2.Fields("QPFT").Value   ' Text15
                MDCI = Rs2.Fields("AM").Value   ' Text16
                MCAC = Rs2.Fields("QCAC").Value   ' Text17
                MFRT = Rs2.Fields("FREIGHT").Value   ' Text18
                MINS = Rs2.Fields("INSUR").Value   ' Text19
                ' A blank SHMK defaults to "2" when Version is "CN" and to "1" otherwise, and the
                ' default is written to both the record and FRTCAC.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then  ' 1005 修正為中國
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
                Rs2.Update()
                ' ChangePkBth is cleared after the choice is set up, so the next seek goes down
                ' the CallRs5PiFile branch.
                If ChangePkBth = "Y" Then  ' 2011/2/3
                    PkBthChoose()
                    ChangePkBth = ""
                Else
                    CallRs5PiFile()
                End If
            End If
        End If
    End Sub
    Sub PkBthChoose()
        Dim aa As String
        Dim CHKPitr As String
        OPKTRN = 1
        Dim W As Integer = 1
        ' Probes OPKDIR for W followed by PINO plus ".MDB" for W = 1, 2, ... until a file is
        ' missing, and NewPkTrn keeps the last number found. Example: if files 1 and 2 exist but 3
        ' does not, NewPkTrn = 2 and W is set to 0 to end the loop. Format(W,"##") gives "1", not
        ' "01".
        Do While W <> 0
            PKNO = Format(W, "##") + PINO
            aa = Dir(OPKDIR & PKNO & ".MDB", FileAttribute.Normal)  ' 搜尋打包單
            If Trim(aa) <> "" Then
                NewPkTrn = W
                W = W + 1
            Else ' 此時搜尋到製作完畢之最大打包次數為NewPkTrn,需要打包次數為PKTRN
                If W = 1 Then
                    NewPkTrn = 0
                End If
                W = 0
            End If
        Loop
        ' OPKTRN was just set to 1. No files means a first packing with PKTRN "1", one file also
        ' gives "1", and more files give NewPkTrn, so three files give "3".
        If OPKTRN = 1 And NewPkTrn = 0 Then
            PK1ST = "Y"
        ElseIf OPKTRN = 1 And NewPkTrn = 1 Then
            PK1ST = "N"
            PKTRN = "1"
        Else
            PK1ST = "N"
            If NewPkTrn >= OPKTRN Then
                PKTRN = Format(NewPkTrn, "##")
            Else
                PKTRN = Format(OPKTRN, "##")
            End If
        End If
        If PK1ST = "Y" Then
            PKTRN = "1"
        Else
            PKTRN = PKTRN
        End If
        ' Opens the latest batch's MDB to see whether TABLE1 has any rows. A missing file counts
        ' the same as an empty table.
        CHKPKNO = PKTRN & PINO
        CHKPitr = Dir(OPKDIR & CHKPKNO & ".MDB", FileAttribute.Normal)  ' 搜尋打包單
        If Trim(CHKPitr) <> "" Then
            Mdb11 = OPKDIR & CHKPKNO & ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor opened with adCmdTableDirect is needed to use Index and Seek on
            ' the table.
            Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
            ' On a freshly opened recordset, BOF or EOF means the table has no rows.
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
        ' If the latest batch already has rows, one more batch is offered. Example: PKTRN "2" with
        ' rows gives a maximum of 3, because the string PKTRN is converted to a number here.
        If NowPkNoRec = "Y" Then
            ChosePkBth.Maximum = PKTRN
        Else
            ChosePkBth.Maximum = PKTRN + 1
        End If
        BtnVideo1.Visible = True
        ChosePkBth.Minimum = 1
        ' The maximum is capped at 15, and the chooser starts on the latest existing batch number.
        ChosePkBth.Maximum = Math.Min(ChosePkBth.Maximum, 15)
        ChosePkBth.Value = PKTRN
        PanelRs2Pirc.Visible = False
        ChosePkBth.BackColor = Color.Yellow
        ChosePkBth.Focus()
    End Sub
    Private Sub ChosePkBth_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChosePkBth.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Rs1 is closed so that ShowNowPkOnly, seeing RsOp1 is not "Y", reopens it through
            ' CallRs1Pk for the chosen batch.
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
    Sub ChooseNowPkBth()
    End Sub
    Sub ShowNowPkOnly()
        For i = 0 To 10
            LblExp(i).Visible = False
        Next i
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False
        PanelExplain.Visible = False
        '
        PKNO = PKTRN & HeadPino
        LabelNowPi.Text = "目前主P/I: " + HeadPino
        LabelNowPk.Text = "目前裝箱單 " + PKNO
        ' The RsOp flags stop an already open recordset from being opened again.
        If RsOp1 <> "Y" Then
            CallRs1Pk()
        End If
        If RsOp5 <> "Y" Then
            CallRs5PiFile()
        End If
        ' When WrongQty is "Y" after opening, both recordsets are closed and control returns to
        ' EXPALL instead of totalling.
        If WrongQty = "Y" Then
            CloseRsConn()  ' 關閉Rs1, Rs5的通路
            Me.Close()
            EXPALL.Show()
        Else
            OPINO = PINO  ' 作業用結構件
            ' Running totals and the row counter PKRCN start fresh for each packing list.
            PKRCN = 1
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            ' A packing list with rows enters "AM" mode with the inputs disabled, while an empty
            ' one goes to "AD" mode with InputTrn "1".
            If Not Rs1.EOF And Not Rs1.BOF Then  ' 2010/11/2
                Para2 = "AM"
                AmDLTrn = "1"
                Text20.Enabled = False
                Text21.Enabled = False
                Text22.Enabled = False
                Text23.Enabled = False
                Text24.Enabled = False
                Text25.Enabled = False
                Text26.Enabled = False
                Text27.Enabled = False
                Text28.Enabled = False
                Text29.Enabled = False
                Text210.Enabled = False
                Rs1.MoveFirst()
                Do While Not Rs1.EOF
                    ' 2011/7/14  將所有為NULL的欄位內容修正為空白字串
                    For I = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(I).Value) Then
                            If Rs1.Fields(I).Type = 202 Then
                                Rs1.Fields(I).Value = ""
                            Else
                                Rs1.Fields(I).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next I
                    Me.Text = "統計材積重量...."
                    PkTailChr = Rs1.Fields("PKTL").Value
                    ' Only rows with SQ > 0 add to the weight, measurement and carton totals, but
                    ' CTN1 and LASTPKG are set for every row.
                    If Rs1.Fields("SQ").Value > 0 Then  ' 全都進入材積重量統計
                        ' 計算出一個打包單總材積量，重量 - str
                        If Rs1.Fields("TNW").Value <> 0 Then
                            TTNW = TTNW + Rs1.Fields("TNW").Value
                        End If
                        If Rs1.Fields("TGW").Value <> 0 Then
                            TTGW = TTGW + Rs1.Fields("TGW").Value
                        End If
                        If Rs1.Fields("TMEA").Value <> 0 Then
                            TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                        End If
                        ' 計算出一個打包單總材積量，重量 - end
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
                    Else
                        ' 不統計材積重量
                        If Rs1.Fields("TNW").Value <> 0 Then
                        End If
                        If Rs1.Fields("TGW").Value <> 0 Then
                        End If
                        If Rs1.Fields("TMEA").Value <> 0 Then
                        End If
                        If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                            Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                            LASTPKG = Rs1.Fields("PK2").Value
                        Else
                            If Rs1.Fields("PK1").Value <> 0 Then
                                Rs1.Fields("CTN1").Value = 1
                                LASTPKG = Rs1.Fields("PK1").Value
                            End If
                        End If
                    End If
                    ' ITMREC is rewritten with the walk counter, which renumbers the rows 1, 2,
                    ' 3... in the order visited.
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    JudgeEachPkgType()
                    ' Requery loses the current position, so the loop seeks back to PKRCN on the
                    ' ITMREC index and steps forward from there. If that seek ends at EOF, the
                    ' walk stops.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKRCN)
                    If Not Rs1.EOF Then
                        Rs1.MoveNext()
                    Else
                        Exit Do
                    End If
                    PKRCN = PKRCN + 1
                Loop
            Else
                InputTrn = "1"
                Para2 = "AD"
            End If
            ' These mode values are set just before handing over to PkItemChoose.
            NowOPerType = "PK"
            TxtR1Show = "PKAM"
            BeginShowRs1 = "Y"
            PkItemChoose()
        End If
    End Sub
End Class
