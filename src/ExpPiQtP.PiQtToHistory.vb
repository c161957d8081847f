' Walks every record of Rs1 in FCTY index order, copying its fields into shared variables and then
' calling routines that consume those variables, while a progress bar and label show how far it
' has got. Nothing happens when OptKind2 is checked. RsAutoLocked and RsAutoNotUpDate are cleared
' to "N" before the loop and checked after it. If either was set, the user is warned, and under
' the AZURE setting the RsAuto recordset is discarded and reopened.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Trec holds the record count read before the loop, and NowRec is the 1-based position used
    ''' for the progress display.
    ''' </summary>
    Private Trec, NowRec

    Friend WithEvents LabelBar As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    Sub PiQtToHistory()

        If Me.OptKind2.Checked = True Then Exit Sub
        ' Clearing both flags here means only conflicts raised during this run trigger the warning
        ' after the loop.
        RsAutoLocked = "N" : RsAutoNotUpDate = "N" : Call ShowProgressBar()
        ' ADO reports -1 when it cannot tell the count, and 0 when the recordset is empty; both
        ' fail the Trec > 0 test below and skip all processing.
        ProgressBar1.Value = 0 : Trec = Rs1.RecordCount
        If Trec > 0 Then
            NowRec = 1
            Rs1.Requery()
            Rs1.Index = "FCTY" : Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' The percentage is the share of records reached, so with Trec = 200 and NowRec =
                ' 50 it is (50 / 200) * 100 = 25.
                ProgressBar1.Value = (NowRec / Trec) * 100
                LabelBar.Text = "步驟 (3) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
                Me.Text = "系統在處理資料 !!!! " & Trec & " OF " & NowRec
                MNBR = Rs1.Fields("NBR").Value
                MON = Rs1.Fields("OURNBR").Value
                FNBR = Rs1.Fields("FCTYNBR").Value
                PIN = Rs1.Fields("PINBR").Value
                MBND = Rs1.Fields("BRAND").Value
                MDLA = Rs1.Fields("MODELA").Value
                MDLB = Rs1.Fields("MODELB").Value
                MYE = Rs1.Fields("YEA").Value
                MDS1 = Rs1.Fields("DES1").Value
                MDS2 = Rs1.Fields("DES2").Value
                MDS3 = Rs1.Fields("DES3").Value
                MDS4 = Rs1.Fields("DES4").Value
                MDS5 = Rs1.Fields("DES5").Value
                MDS6 = Rs1.Fields("DES6").Value
                MDS7 = Rs1.Fields("DES7").Value
                MDS8 = Rs1.Fields("DES8").Value
                MDS9 = Rs1.Fields("DES9").Value
                MDS10 = Rs1.Fields("DES10").Value
                MDP1 = Rs1.Fields("DESP1").Value
                MDP2 = Rs1.Fields("DESP2").Value
                MDP3 = Rs1.Fields("DESP3").Value
                MDP4 = Rs1.Fields("DESP4").Value
                MDP5 = Rs1.Fields("DESP5").Value
                MDP6 = Rs1.Fields("DESP6").Value
                MDP7 = Rs1.Fields("DESP7").Value
                MDP8 = Rs1.Fields("DESP8").Value
                MDP9 = Rs1.Fields("DESP9").Value
                MDP10 = Rs1.Fields("DESP10").Value
                ' The DESC and DESE fields are read only for "PI" runs; otherwise MDC1–MDC10 and
                ' MDE1–MDE10 keep whatever values they already held.
                If PIQT = "PI" Then
                    MDC1 = Rs1.Fields("DESC1").Value
                    MDC2 = Rs1.Fields("DESC2").Value
                    MDC3 = Rs1.Fields("DESC3").Value
                    MDC4 = Rs1.Fields("DESC4").Value
                    MDC5 = Rs1.Fields("DESC5").Value
                    MDC6 = Rs1.Fields("DESC6").Value
                    MDC7 = Rs1.Fields("DESC7").Value
                    MDC8 = Rs1.Fields("DESC8").Value
                    MDC9 = Rs1.Fields("DESC9").Value
                    MDC10 = Rs1.Fields("DESC10").Value
                    MDE1 = Rs1.Fields("DESE1").Value
                    MDE2 = Rs1.Fields("DESE2").Value
                    MDE3 = Rs1.Fields("DESE3").Value
                    MDE4 = Rs1.Fields("DESE4").Value
                    MDE5 = Rs1.Fields("DESE5").Value
                    MDE6 = Rs1.Fields("DESE6").Value
                    MDE7 = Rs1.Fields("DESE7").Value
                    MDE8 = Rs1.Fields("DESE8").Value
                    MDE9 = Rs1.Fields("DESE9").Value
                    MDE10 = Rs1.Fields("DESE10").Value
                End If
                MQ = Rs1.Fields("QTY").Value
                MU = Rs1.Fields("UNIT").Value
                MQUP = Rs1.Fields("QUP").Value
                MUP = Rs1.Fields("UP").Value
                MFA = Rs1.Fields("FCTY").Value
                MC = Rs1.Fields("CST").Value
                ' MC and MNOW both take the CST field, so they start each record equal.
                MNOW = Rs1.Fields("CST").Value
                MPIC = Rs1.Fields("PICST").Value
                MMEA = Rs1.Fields("MEA").Value
                MPQ = Rs1.Fields("QNTY").Value
                MCFT = Rs1.Fields("PACK").Value
                MNW = Rs1.Fields("NW").Value
                MGW = Rs1.Fields("GW").Value
                PiQtMfaRate = Rs1.Fields("CRUSD").Value
                PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                MSASONB = Rs1.Fields("SASONBR").Value
                MBARCODENB = Rs1.Fields("BARCODENBR").Value
                MNCMNBR = Rs1.Fields("NCMNBR").Value
                SPMRK42 = Rs1.Fields("SPMARK").Value
                SPMRK43 = Rs1.Fields("SPMARKCSTM").Value
                ' TODES and TODBS are reset for each record before any of the routines below run.
                TODES = "N" : TODBS = "Y"
                ' Routines for a record's factory are only called when its FCTY field is not
                ' blank, and FAMD is set to "Y" first.
                If Trim(MFA) <> "" Then
                    FAMD = "Y" : PiToMdb() : PiToFcty()
                End If
                ' Any one of these conditions is enough: a nonzero PICST, a non-blank FCTY or a
                ' nonzero QUP. TODES is "Y" only while PiToCstm runs and is back to "N" before
                ' PiToCnty.
                If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                    TODES = "Y" : PiToCstm() : TODES = "N" : PiToCnty() ' IF YOU NEED MODIFY ASSIGN BUY & ASSIGN BOM MDB CODE TO COUNTRY MDB
                End If
                ' MPUMK is not read from Rs1 in this loop, so its value comes from state set
                ' outside this routine.
                If Trim(MPUMK) = "P" Then
                    Call ItemToOdstatu()
                End If
                ' ItemToQtstatu runs for every record, whatever the conditions above decided.
                Call ItemToQtstatu()
                Rs1.MoveNext()
                NowRec = NowRec + 1
            Loop
            ' The flags can only have become "Y" through the routines called inside the loop,
            ' because they were cleared before it.
            If RsAutoLocked = "Y" Or RsAutoNotUpDate = "Y" Then
                MsgBox("請注意: 由於在做業中, 有其他使用者也正在使用相同檔案在做更新作業 !!" & vbCrLf & "所以要請那個使用先不要做[總資料庫修改作業] !!! 然後再來印或轉一次 !!!", 0 + 0)
                If GoVer = "AZURE" Then
                    ' Any pending edit on RsAuto is cancelled before the close, and RsOpAuto stays
                    ' "N" until the reopen below succeeds.
                    RsAuto.CancelUpdate()
                    RsAuto.Requery()
                    RsAuto.Close() : RsOpAuto = "N" : TempMdb = OperDir & "ALLGROUP.MDB" : TempsqlStr = "AUTODATA" : Call CheckDbConnecting()
                    RsAuto = New ADODB.Recordset()
                    ' Cursor location and index are set before Open, and the table is opened
                    ' directly with a keyset cursor and optimistic locking.
                    RsAuto.CursorLocation = CursorLocationEnum.adUseServer : RsAuto.Index = "NBR"
                    RsAuto.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOpAuto = "Y"
                End If
            End If
        End If

    End Sub
End Class
