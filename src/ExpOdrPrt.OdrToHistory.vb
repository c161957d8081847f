' Copies every item row of the open Rs1 recordset into other data files and status records. It
' opens the customer database (Rs3) and the country database (Rs4), each on table TABLE1 with
' index NBR. It then walks Rs1 in ITMREC order, replacing nulls, copying each column into
' form-level variables and calling PiToMdb, PiToFcty, PiToCstm, PiToCnty, ItemToOdstatu and
' ItemToQtstatu for that row. Rs1 must already be open before the call. At the end the status
' recordsets and Rs3 are closed, while Rs4 stays open until the next call.
Imports ADODB
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

#Region "集貨作業-出貨單開立-ITEM轉出貨明細檔"
    Public Sub OdrToHistory()
        ' FF is both the guard and the total shown in the progress text; with zero rows nothing is
        ' opened, processed or closed.
        FF = Rs1.RecordCount
        If FF > 0 Then
            AdoCstmFile()
            ' The trailing ";" ends the Data Source value so that the password clause appended in
            ' the connection string is read as its own property.
            Mdb3 = OCstmDir & MCSTM & ".MDB;"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                                   & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The Index property works only on a server-side cursor opened with adCmdTableDirect,
            ' so these settings go together with setting NBR as the index.
            Rs3.CursorLocation = CursorLocationEnum.adUseServer
            SqlString3 = "TABLE1"
            Rs3.Index = "NBR"
            Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp3 marks Rs3 as open so the cleanup after the loop knows to close it.
            RsOp3 = "Y"
            ' Rs4 is never closed at the end of this method, so an earlier call may have left it
            ' open; it is closed here before being reopened on a new connection.
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = "N"
                Conn4.Close()
                Conn4 = Nothing
            End If

            AdoCntyFile()
            Mdb4 = OCntyDir & MCNTY & ".MDB;"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                                & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.CursorLocation = CursorLocationEnum.adUseServer
            SqlString4 = "TABLE1"
            Rs4.Index = "NBR"
            Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"

            HH = 1
            ' Requery reloads Rs1 so rows changed since it was opened are seen, and the ITMREC
            ' index fixes the order in which rows are visited.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' With FF = 10, the third row shows "... 3 OF 10".
                Me.Text = "系統在處理資料 !!!! " & HH & " OF " & FF
                ' Every DBNull field is overwritten and saved with Update: type 202 (adVarWChar)
                ' gets "", and every other type gets 0. The reads below therefore never see
                ' DBNull.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value()) Then
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value() = ""
                        Else
                            Rs1.Fields(I).Value() = 0
                        End If
                        Rs1.Update()
                    End If
                Next

                MNBR = Rs1.Fields("NBR").Value()
                MON = Rs1.Fields("OURNBR").Value()
                FNBR = Rs1.Fields("FCTYNBR").Value()
                PIN = Rs1.Fields("PINBR").Value()
                MBND = Rs1.Fields("BRAND").Value()
                MDLA = Rs1.Fields("MODELA").Value()
                MDLB = Rs1.Fields("MODELB").Value()
                MYE = Rs1.Fields("YEA").Value()
                MDS1 = Rs1.Fields("DES1").Value()
                MDS2 = Rs1.Fields("DES2").Value()
                MDS3 = Rs1.Fields("DES3").Value()
                MDS4 = Rs1.Fields("DES4").Value()
                MDS5 = Rs1.Fields("DES5").Value()
                MDS6 = Rs1.Fields("DES6").Value()
                MDS7 = Rs1.Fields("DES7").Value()
                MDS8 = Rs1.Fields("DES8").Value()
                MDS9 = Rs1.Fields("DES9").Value()
                MDS10 = Rs1.Fields("DES10").Value()
                MDP1 = Rs1.Fields("DESP1").Value()
                MDP2 = Rs1.Fields("DESP2").Value()
                MDP3 = Rs1.Fields("DESP3").Value()
                MDP4 = Rs1.Fields("DESP4").Value()
                MDP5 = Rs1.Fields("DESP5").Value()
                MDP6 = Rs1.Fields("DESP6").Value()
                MDP7 = Rs1.Fields("DESP7").Value()
                MDP8 = Rs1.Fields("DESP8").Value()
                MDP9 = Rs1.Fields("DESP9").Value()
                MDP10 = Rs1.Fields("DESP10").Value()
                MDC1 = Rs1.Fields("DESC1").Value()
                MDC2 = Rs1.Fields("DESC2").Value()
                MDC3 = Rs1.Fields("DESC3").Value()
                MDC4 = Rs1.Fields("DESC4").Value()
                MDC5 = Rs1.Fields("DESC5").Value()
                MDC6 = Rs1.Fields("DESC6").Value()
                MDC7 = Rs1.Fields("DESC7").Value()
                MDC8 = Rs1.Fields("DESC8").Value()
                MDC9 = Rs1.Fields("DESC9").Value()
                MDC10 = Rs1.Fields("DESC10").Value()
                MDE1 = Rs1.Fields("DESE1").Value()
                MDE2 = Rs1.Fields("DESE2").Value()
                MDE3 = Rs1.Fields("DESE3").Value()
                MDE4 = Rs1.Fields("DESE4").Value()
                MDE5 = Rs1.Fields("DESE5").Value()
                MDE6 = Rs1.Fields("DESE6").Value()
                MDE7 = Rs1.Fields("DESE7").Value()
                MDE8 = Rs1.Fields("DESE8").Value()
                MDE9 = Rs1.Fields("DESE9").Value()
                MDE10 = Rs1.Fields("DESE10").Value()
                MQ = Rs1.Fields("QTY").Value()
                MU = Rs1.Fields("UNIT").Value()
                MQUP = Rs1.Fields("QUP").Value()
                MUP = Rs1.Fields("UP").Value()
                MFA = Rs1.Fields("FCTY").Value()
                MC = Rs1.Fields("CST").Value()
                ' MNOW takes the same CST value as MC.
                MNOW = Rs1.Fields("CST").Value()
                MPIC = Rs1.Fields("PICST").Value()
                MMEA = Rs1.Fields("MEA").Value()
                MPQ = Rs1.Fields("QNTY").Value()
                MCFT = Rs1.Fields("PACK").Value()
                MNW = Rs1.Fields("NW").Value()
                MGW = Rs1.Fields("GW").Value()
                MSASONB = Rs1.Fields("SASONBR").Value()
                MBARCODENB = Rs1.Fields("BARCODENBR").Value()
                PiQtMfaRate = Rs1.Fields("CRUSD").Value()
                PiQtMfaDlr = Rs1.Fields("CSTDLR").Value()
                PiQtMFaMea = Rs1.Fields("CFTCBM").Value()


                MNCMNBR = Rs1.Fields("NCMNBR").Value()

                SPMRK42 = Rs1.Fields("SPMARK").Value()
                SPMRK43 = Rs1.Fields("SPMARKCSTM").Value()

                ' TODES is "N" by default and is "Y" only during the PiToCstm call; TODBS is "Y"
                ' for every row.
                TODES = "N"
                TODBS = "Y"

                ' The factory step runs only when FCTY is not blank and CaseType is not "HKS". In
                ' the HKS branch the code does nothing.
                If Trim(MFA) <> "" Then
                    FAMD = "Y"
                    If CaseType <> "HKS" Then
                        PiToMdb()
                        PiToFcty()
                    Else
                        If Trim(MPUMK) = "" Then
                        End If
                    End If
                End If
                ' Any one condition is enough. For example, PICST = 0, FCTY blank and QUP = 5
                ' still run this step. In the HKS branch only TODES is toggled, and it ends as
                ' "N".
                If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                    If CaseType <> "HKS" Then
                        TODES = "Y"
                        PiToCstm()
                        TODES = "N"
                        PiToCnty()
                    Else
                        If Trim(MPUMK) = "" Then
                            TODES = "Y"
                            TODES = "N"
                        End If
                    End If
                End If

                ' ItemToOdstatu runs for every row, while ItemToQtstatu is skipped when CaseType
                ' is "HKS".
                ItemToOdstatu()
                If CaseType <> "HKS" Then
                    ItemToQtstatu()
                End If
                ' Advancing the cursor and HH together keeps the progress count matched to the
                ' current row.
                Rs1.MoveNext()
                HH += 1
            Loop

            ' For LOCAL and AZURE only the status recordsets are closed here, and their connections
            ' stay open. Rs4 stays open in both branches until the next call closes it.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If RsOpOdst = "Y" Then
                    RsOdst.Close()
                    ConnOdst.Close()
                    RsOpOdst = "N"
                End If
                If RsOpQtst = "Y" Then
                    RsQtst.Close()
                    ConnQtst.Close()
                    RsOpQtst = "N"
                End If
                ' Rs3 and Conn3 are closed in both branches, so the next call always starts by
                ' opening a fresh customer connection.
                If RsOp3 = "Y" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                End If
            Else
                If RsOpOdst = "Y" Then
                    RsOdst.Close()
                    RsOpOdst = "N"
                End If
                If RsOpQtst = "Y" Then
                    RsQtst.Close()
                    RsOpQtst = "N"
                End If
                If RsOp3 = "Y" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                End If
            End If
        End If
    End Sub
#End Region
End Class
