' Merges the packing items for every batch/order slot of the current Rs12 row into one table, then
' sums shipping totals per factory and order. The first batch plus order names a database that is
' opened as Rs19 after AdoBthJoinPkfile runs. For each of 30 slots, the matching packing file is
' read through Rs1 and its rows are appended to Rs19. Rs19 is then walked in ITMREC order, adding
' carton counts, measurement and amount into Rs15. Rs12, Rs15 and Rs8 must already be open. The
' run ends either by closing everything and showing EXPALL, or by calling PkBthMeaItemChoose.
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Vs
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.IO.StringReader
Imports System

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Sub DoBthMeaShpOdrStat()
        Dim K As Integer
        ' PKNO is the batch code followed by the order number. For example, BTH01 "A1" and PI01
        ' "P100" give "A1P100", which names the database opened below. The *1ST copies are kept
        ' for the later Seek back to this Rs12 row.
        PKNO = Trim(Rs12!BTH01) & Trim(Rs12!PI01)
        PKNO1ST = PKNO
        PKBTH1ST = Trim(Rs12!BTH01)
        PINO1ST = Trim(Rs12!PI01)
        ' OLDNEW is "BGN" only for the duration of this call and is cleared right after.
        OLDNEW = "BGN"
        AdoBthJoinPkfile()
        OLDNEW = ""
        ' Mdb19 ends in ";" so the password clause appended in the connection string becomes a
        ' separate property.
        Mdb19 = PkMeaDir + "BTHPK\" + PKNO + ".MDB;"
        SqlString19 = "TABLE1"
        Conn19 = New ADODB.Connection
        Rs19 = New ADODB.Recordset
        Conn19.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb19 + "Jet OLEDB:Database Password=" + PSWD + ";")
        ' The server cursor and the Index are set before opening with adCmdTableDirect, because
        ' ADO Index/Seek on Jet needs a server-side, table-direct recordset.
        Rs19.CursorLocation = CursorLocationEnum.adUseServer
        Rs19.Index = "ITMREC"
        Rs19.Open(SqlString19, Conn19, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' The "Y" flag tells the cleanup branch that Rs19 must be closed.
        RsOp19 = "Y"
        ' Each slot's column names are built from K. For example, K=7 gives PI07, BTH07, DT07 and
        ' DPT07, while K=12 gives PI12, BTH12, DT12 and DPT12.
        For K = 1 To 30
            If K < 10 Then
                MODR = "PI0" + Format(K, "#")
                CMBTH = "BTH0" + Format(K, "#")
                CMDTE = "DT0" + Format(K, "#")
                CMDEPT = "DPT0" + Format(K, "#")
            Else
                MODR = "PI" + Format(K, "##")
                CMBTH = "BTH" + Format(K, "##")
                CMDTE = "DT" + Format(K, "##")
                CMDEPT = "DPT" + Format(K, "##")
            End If
            ' An empty department slot is filled from DptChoose and saved back into Rs12, so the
            ' stored code is reused on later runs.
            If Trim(Rs12.Fields(CMDEPT).Value) = "" Then
                DEPTCODE = DptChoose
                Rs12.Fields(CMDEPT).Value = DEPTCODE
                Rs12.Update()
            Else
                DEPTCODE = Rs12.Fields(CMDEPT).Value
            End If
            ' A slot is used only when both its batch and its order are filled in.
            If Trim(Rs12.Fields(CMBTH).Value) <> "" And Trim(Rs12.Fields(MODR).Value) <> "" Then
                PKNO = Trim(Rs12.Fields(CMBTH).Value) + Trim(Rs12.Fields(MODR).Value)
                If Trim(PKNO) <> "" Then
                    ' Under GoVer "SIN" the code becomes "0", which matches none of the listed
                    ' codes and so selects DistDir.
                    If GoVer = "SIN" Then DEPTCODE = "0"
                    If Trim(DEPTCODE) = "2" Then
                        DEPTDIR = DistDir2
                    ElseIf Trim(DEPTCODE) = "3" Then
                        DEPTDIR = DistDir3
                    ElseIf Trim(DEPTCODE) = "4" Then
                        DEPTDIR = DistDir4
                    ElseIf Trim(DEPTCODE) = "5" Then
                        DEPTDIR = DistDir5
                    ElseIf Trim(DEPTCODE) = "6" Then
                        DEPTDIR = DistDir6
                    ElseIf Trim(DEPTCODE) = "7" Then
                        DEPTDIR = DistDir7
                    ElseIf Trim(DEPTCODE) = "8" Then
                        DEPTDIR = DistDir8
                    ElseIf Trim(DEPTCODE) = "9" Then
                        DEPTDIR = DistDir9
                    ElseIf Trim(DEPTCODE) = "10" Then
                        DEPTDIR = DistDir10
                    ElseIf Trim(DEPTCODE) = "1" Then
                        DEPTDIR = DistDir1
                    Else
                        DEPTDIR = DistDir
                    End If
                    ' Dir returns an empty string when the file is missing, so slots without a
                    ' packing file are skipped silently.
                    If Trim(Dir(DEPTDIR + "SHIPPING\PKG-FILE\" + PKNO + ".MDB")) <> "" Then
                        OPKDIR = DEPTDIR + "SHIPPING\PKG-FILE\"
                        ' OPKDIR is set before these calls. The loop then reads Rs1, and
                        ' afterwards Rs1 and Conn1 are closed and RsOp1 is cleared.
                        Call AdoPkFile()
                        Call OpenCmPkFile()
                        Rs1.MoveFirst()
                        Do While Not Rs1.EOF
                            ' Null values in the source row are replaced and saved: type 202
                            ' (adVarWChar) becomes "" and any other type becomes 0, so the later
                            ' comparisons and sums never meet DBNull.
                            For i = 0 To Rs1.Fields.Count - 1
                                If IsDBNull(Rs1.Fields(i).Value) = True Then
                                    If Rs1.Fields(i).Type = 202 Then
                                        Rs1.Fields(i).Value = ""
                                    Else
                                        Rs1.Fields(i).Value = 0
                                    End If
                                    Rs1.Update()
                                End If
                            Next i
                            EE1 = Rs1.Fields("PKTYPE").Value
                            FF1 = Rs1.Fields("NMK").Value
                            ' A "P" or "M" row records its order and factory in PINO2 and GG1.
                            ' These are not local, so they carry over to later rows and later
                            ' slots.
                            If Rs1.Fields("PKTYPE").Value = "P" Or Rs1.Fields("PKTYPE").Value = "M" Then
                                PINO2 = Rs1.Fields("PIODNB").Value
                                GG1 = Rs1.Fields("FCTY").Value
                            End If
                            ' NRCN keeps the source row's ITMREC, because the copy receives a new
                            ' ITMREC in Rs19.
                            Rs1.Fields("NRCN").Value = Rs1.Fields("ITMREC").Value
                            Rs1.Update()
                            ' Rows marked "*" in OTR1 are left out of the merged table.
                            If Trim(Rs1.Fields("OTR1").Value) <> "*" Then
                                Rs19.AddNew()
                                For i = 0 To Rs19.Fields.Count - 1
                                    ' Fields are matched by position. A value is copied only when
                                    ' the column name at the same index agrees; otherwise a blank
                                    ' or zero is stored. Rs1 needs at least as many fields as
                                    ' Rs19.
                                    If Rs19.Fields(i).Name = Rs1.Fields(i).Name Then
                                        Rs19.Fields(i).Value = Rs1.Fields(i).Value
                                    Else
                                        If Rs19.Fields(i).Type = 202 Then
                                            Rs19.Fields(i).Value = ""
                                        Else
                                            Rs19.Fields(i).Value = 0
                                        End If
                                    End If
                                Next i
                                ' ITMREC is taken from the current RecordCount, so appended rows
                                ' are numbered in the order they arrive across all slots.
                                Rs19.Fields("ITMREC").Value = Rs19.RecordCount + 1
                                ' An "L" row receives the remembered factory and order, then
                                ' clears them, which ends the group. A "Y" row keeps them for the
                                ' rows that follow.
                                If FF1 = "Y" Or FF1 = "L" Then
                                    If FF1 = "Y" Then
                                        Rs19.Fields("FCTY").Value = GG1
                                        Rs19.Fields("PIODNB").Value = PINO2
                                    Else
                                        Rs19.Fields("FCTY").Value = GG1
                                        Rs19.Fields("PIODNB").Value = PINO2
                                        PINO2 = ""
                                        GG1 = ""
                                    End If

                                End If
                                Rs19.Update()
                            End If
                            Rs1.MoveNext()
                        Loop
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                    End If
                End If
            End If
        Next K
        ' Requery and the index reset make the walk below see every appended row in ITMREC order.
        OLDNEW = "BGN"
        Call CallPiPkBthMeaFile()
        OLDNEW = ""
        Rs19.Requery()
        Rs19.Index = "ITMREC"
        If Not Rs19.EOF Then Rs19.MoveFirst()
        Do While Not Rs19.EOF
            MPKTL = Rs19.Fields("PKTL").Value
            ' The carton count is PK2-PK1+1; for example, PK1 5 and PK2 12 give 8. PK1 alone gives
            ' 1. When PK1 is 0, CTN1 is left unchanged and BGNPKG/ENDPKG keep the previous row's
            ' values.
            If Rs19.Fields("PK2").Value <> 0 And Rs19.Fields("PK1").Value <> 0 Then
                Rs19.Fields("CTN1").Value = (Rs19.Fields("PK2").Value - Rs19.Fields("PK1").Value) + 1
                Rs19.Update()
                BGNPKG = Rs19.Fields("PK1").Value
                ENDPKG = Rs19.Fields("PK2").Value
            ElseIf Rs19.Fields("PK1").Value <> 0 Then
                Rs19.Fields("CTN1").Value = 1
                Rs19.Update()
                BGNPKG = Rs19.Fields("PK1").Value
                ENDPKG = Rs19.Fields("PK1").Value
            End If
            CMPI = Trim(Rs19.Fields("PIODNB").Value)
            CMFA = Trim(Rs19.Fields("FCTY").Value)

            ' Only rows that have both an order and a factory contribute. The amount is quantity
            ' times unit price.
            If Trim(CMPI) <> "" And Trim(CMFA) <> "" Then
                CMPISHPAMT = Rs19.Fields("Q").Value * Rs19.Fields("QUP").Value
                CMPISHPMEA = Rs19.Fields("TMEA").Value
                CMPISUBPKG = Rs19.Fields("CTN1").Value
                ' Rs12 is repositioned on the first slot's order and batch so that the slot
                ' holding this order can be found. Setting K to 31 stops the scan at the first
                ' match. If no slot matches, DLDTE, PKTRN and CMPIDEPT keep their earlier values.
                Rs12.Requery()
                Rs12.Index = "PINOBTH"
                Rs12.Seek(New Object() {PINO1ST, PKBTH1ST}, SeekEnum.adSeekFirstEQ)
                If Not Rs12.EOF Then
                    For K = 1 To 30
                        If K < 10 Then
                            MODR = "PI0" + Format(K, "#")
                            CMBTH = "BTH0" + Format(K, "#")
                            CMDTE = "DT0" + Format(K, "#")
                            CMDEPT = "DPT0" + Format(K, "#")
                        Else
                            MODR = "PI" + Format(K, "##")
                            CMBTH = "BTH" + Format(K, "##")
                            CMDTE = "DT" + Format(K, "##")
                            CMDEPT = "DPT" + Format(K, "##")
                        End If
                        If Rs12.Fields(MODR).Value = CMPI Then
                            CMPI = Rs12.Fields(MODR).Value
                            DLDTE = Rs12.Fields(CMDTE).Value
                            PKTRN = Trim(Rs12.Fields(CMBTH).Value)
                            CMPIDEPT = Trim(Rs12.Fields(CMDEPT).Value)
                            K = 31
                        End If
                    Next K
                    Rs15.Requery()
                    Rs15.Index = "FCTYPINO"
                    Rs15.Seek(New Object() {CMFA, CMPI}, SeekEnum.adSeekFirstEQ)
                    ' A new factory+order record is filled with blanks and zeros and saved before
                    ' the sums are added, so the totals start from 0. FROMPKG is set only on this
                    ' first row, while later rows advance TOPKG, so the range runs from the first
                    ' to the last matching row.
                    If Rs15.EOF Then
                        Rs15.AddNew()
                        For i = 0 To Rs15.Fields.Count - 1
                            If Rs15.Fields(i).Type = 202 Then
                                Rs15.Fields(i).Value = ""
                            Else
                                Rs15.Fields(i).Value = 0
                            End If
                        Next i
                        Rs15.Update()
                        Rs15.Fields("FCTY").Value = CMFA
                        Rs15.Fields("PIODNB").Value = CMPI
                        Rs15.Fields("BATCH").Value = PKTRN
                        Rs15.Fields("DEPT").Value = CMPIDEPT
                        Rs15.Fields("DELDTE").Value = DLDTE
                        Rs15.Fields("SUBPKG").Value = Rs15.Fields("SUBPKG").Value + CMPISUBPKG
                        Rs15.Fields("SUBMEA").Value = Rs15.Fields("SUBMEA").Value + CMPISHPMEA
                        Rs15.Fields("SUBAMT").Value = Rs15.Fields("SUBAMT").Value + CMPISHPAMT
                        Rs15.Fields("FROMPKG").Value = BGNPKG
                        Rs15.Fields("TOPKG").Value = ENDPKG
                        Rs15.Fields("PKTL").Value = MPKTL
                        Rs15.Update()
                        ' The factory's short name SNME is looked up in Rs8 by code.
                        If Trim(Rs15.Fields("FCTY").Value) <> "" Then
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            Rs8.Seek(Rs15.Fields("FCTY").Value, SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                Rs15.Fields("SNME").Value = Rs8.Fields("SNME").Value
                                Rs15.Update()
                            End If
                        End If
                    Else
                        Rs15.Fields("SUBPKG").Value = Rs15.Fields("SUBPKG").Value + CMPISUBPKG
                        Rs15.Fields("SUBMEA").Value = Rs15.Fields("SUBMEA").Value + CMPISHPMEA
                        Rs15.Fields("SUBAMT").Value = Rs15.Fields("SUBAMT").Value + CMPISHPAMT
                        Rs15.Fields("TOPKG").Value = ENDPKG
                        Rs15.Update()
                    End If
                End If
            End If
            Rs19.MoveNext()
        Loop
        ' With no records in Rs15 the user gets a no-data message. Every recordset flagged "Y" is
        ' then closed, the form closes and EXPALL is shown.
        If Rs15.RecordCount = 0 Then
            MsgBox("沒有可統計的資料 !!!!!", MsgBoxStyle.OkOnly)
            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                Conn12.Close()
                RsOp12 = "N"
            End If
            If RsOp15 = "Y" Then
                Rs15.Close()
                Conn15.Close()
                RsOp15 = "N"
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = "N"
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                Conn19.Close()
                RsOp19 = "N"
            End If
            Me.Close()
            My.Forms.EXPALL.Show()
        Else
            ' On success the BGN, TxtR1Show and BeginShow flags are set before PkBthMeaItemChoose
            ' is called.
            BGN = "Y"
            MsgBox("統計好了 !!", MsgBoxStyle.OkOnly)
            TxtR1Show = "BTHMEAAMT"
            BeginShow = "Y"
            PkBthMeaItemChoose()
        End If
    End Sub
End Class
