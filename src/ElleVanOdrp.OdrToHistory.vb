' Copies every row of the order recordset Rs1 onward, one row at a time, through form-level
' variables. Before the loop it opens Rs3 on the MCSTM database and reopens Rs4 on the MCNTY
' database, both on TABLE1 keyed by NBR. For each row it replaces nulls, copies the fields into
' form variables, then calls PiToMdb, PiToFcty, PiToCstm, PiToCnty, ItemToOdstatu and
' ItemToQtstatu, which read those variables and the TODES, TODBS and FAMD flags. The "Y"/"N" open
' flags record which recordsets are open so that they can be closed at the end or on the next
' call.
Imports ADODB
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form
    Public Sub OdrToHistory()
            ' FF is both the loop total shown in the caption and the gate for all the work. A
            ' count of zero, or the -1 that ADO returns when it cannot tell, skips everything.
            FF = Rs1.RecordCount

            If FF > 0 Then
                AdoCstmFile()
                ' The trailing ";" ends the Data Source value, so the "Jet OLEDB:Database
                ' Password" part that follows forms its own key. For example, "dir\name.MDB;"
                ' gives "Data Source=dir\name.MDB;Jet OLEDB:Database Password=...".
                Mdb3 = OCstmDir & MCSTM & ".MDB" & ";"
                Conn3 = New ADODB.Connection
                Rs3 = New ADODB.Recordset
                Conn3.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs3.CursorLocation = CursorLocationEnum.adUseServer
                SqlString3 = "TABLE1"
                ' Setting Index only works with a server-side cursor and a table opened with
                ' adCmdTableDirect, which is why the cursor location is set first and the Open
                ' call below uses those options.
                Rs3.Index = "NBR"
                Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' Marks Rs3 as open so the cleanup after the loop closes it and its connection.
                RsOp3 = "Y"
                ' Rs4 may still be open from an earlier call, because the cleanup below never
                ' closes it. It is closed here so it can be reopened on the current MCNTY file.
                If RsOp4 = "Y" Then
                    Rs4.Close()
                    RsOp4 = "N"
                    Conn4.Close()
                    Conn4 = Nothing
                End If
                AdoCntyFile()
                Mdb4 = OCntyDir & MCNTY & ".MDB" & ";"
                Conn4 = New ADODB.Connection
                Rs4 = New ADODB.Recordset
                Conn4.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs4.CursorLocation = CursorLocationEnum.adUseServer
                SqlString4 = "TABLE1"
                Rs4.Index = "NBR"
                Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp4 = "Y"
                HH = 1
                ' Requery picks up current data before the ITMREC index sets the row order.
                ' MoveFirst then starts the walk at the first row in that order.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                Do Until Rs1.EOF = True
                    ' The caption shows progress with the 1-based counter. For example, on the
                    ' third of 12 rows it ends "3 OF 12".
                    Text = "系統在處理資料 !!!! " & HH & " OF " & FF
                    For X As Integer = 0 To Rs1.Fields.Count - 1
                        ' Null fields are replaced in place: adVarWChar fields get "" and every
                        ' other type gets 0. Each replacement is saved at once, so the field reads
                        ' below do not return DBNull.
                        If IsDBNull(Rs1.Fields.Item(X).Value) = True Then
                            If Rs1.Fields.Item(X).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs1.Fields.Item(X).Value = ""
                            Else
                                Rs1.Fields.Item(X).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next


                    ' These form-level variables carry the current row to the routines called
                    ' further down.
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
                    MQ = Rs1.Fields("QTY").Value
                    MU = Rs1.Fields("UNIT").Value
                    MQUP = Rs1.Fields("QUP").Value
                    MUP = Rs1.Fields("UP").Value
                    MFA = Rs1.Fields("FCTY").Value
                    MC = Rs1.Fields("CST").Value
                    ' MC and MNOW both start from the same CST value.
                    MNOW = Rs1.Fields("CST").Value
                    MPIC = Rs1.Fields("PICST").Value
                    MMEA = Rs1.Fields("MEA").Value
                    MPQ = Rs1.Fields("QNTY").Value
                    MCFT = Rs1.Fields("PACK").Value
                    MNW = Rs1.Fields("NW").Value '淨重匯入 - 20171122
                    MGW = Rs1.Fields("GW").Value '毛重匯入 - 20171122
                    MSASONB = Rs1.Fields("SASONBR").Value '廠商產品編號 - 20180302
                    MBARCODENB = Rs1.Fields("BARCODENBR").Value '條碼號碼 - 20210623
                    PiQtMfaRate = Rs1.Fields("CRUSD").Value
                    PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                    PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                    ' These flags are reset for every row before the routines that read them run.
                    TODES = "N"
                    TODBS = "Y"
                    ' A non-blank MFA sets FAMD to "Y". For case types other than HKS, PiToMdb
                    ' runs and then PiToFcty.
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

                    ' Runs when any one of three holds: PICST is non-zero, MFA is non-blank or QUP
                    ' is non-zero. For example, PICST 0, blank MFA and QUP 5 still passes. TODES
                    ' is "Y" only while PiToCstm runs and is back to "N" before PiToCnty.
                    If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then '產品未交送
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
                    ' ItemToOdstatu runs for every row. ItemToQtstatu runs only when CaseType is
                    ' not HKS.
                    ItemToOdstatu()
                    If CaseType <> "HKS" Then ItemToQtstatu()
                    Rs1.MoveNext()
                    ' HH is incremented after MoveNext, so it stays equal to the 1-based position
                    ' of the row shown in the next caption.
                    HH += 1
                Loop
                ' For LOCAL and AZURE only the status recordsets are closed and their connections
                ' stay open. Otherwise both are closed. Each close is guarded by its open flag.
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

End Class
