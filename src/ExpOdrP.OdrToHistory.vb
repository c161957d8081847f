' Copies each row of the Rs1 order recordset into other stores, passing values through form-level
' fields. It opens TABLE1 in two password-protected Jet databases: Rs3/Conn3 from the path built
' from OCstmDir and MCSTM, and Rs4/Conn4 from the path built from OCntyDir and MCNTY. It then
' walks Rs1 in ITMREC index order. For each row it fills nulls, copies the columns into fields,
' and calls helper routines chosen by MFA, MPIC, MQUP and CaseType. At the end it closes the
' status recordsets and Rs3 according to GoVer, and Rs4 is left open.
Imports System.Data.OleDb
Imports adodb


Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 must already be open. FF holds its RecordCount, and when FF is zero or less the method
    ''' opens nothing and closes nothing.
    ''' </summary>
    Public Sub OdrToHistory()
        '===Invert===
        '===in odr, WaiToHistory
        FF = Rs1.RecordCount
        If FF > 0 Then
            '=== Set Cstm Mdb ===
            AdoCstmFile()
            ' Mdb3 already ends in ";", so the connection string below can append the password
            ' segment directly after it.
            Mdb3 = OCstmDir & MCSTM & ".MDB;"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The cursor location is set before Open so that it takes effect for this recordset.
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            '=== odr into History, SQLString1=odr;  SQLString2=history
            SqlString3 = "TABLE1"
            Rs3.Index = "NBR"
            ' Option 512 is adCmdTableDirect, so SqlString3 is read as a table name, and the NBR
            ' index was set just before opening.
            Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
            ' RsOp3 records that Rs3 is open, and the close logic at the end of the method checks
            ' it.
            RsOp3 = "Y"
            '=== Set Cnty Mdb ===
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
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            '=== odr into History, SQLString1=Wait;  SQLString2=history
            SqlString4 = "TABLE1"
            Rs4.Index = "NBR"
            Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
            RsOp4 = "Y"
            ' HH is the 1-based row counter for the caption. For example, the third of ten rows
            ' shows "3 OF 10".
            HH = 1
            ' Rs1 is refreshed and its index set to ITMREC before MoveFirst, so the loop starts at
            ' the first row in that index order.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do Until Rs1.EOF
                '=== Process Screen show
                Me.Text = "系統在處理資料 !!!! " & HH & " OF " & FF
                '=== Process Data field process for null or 0-value
                For J As Integer = 0 To Rs1.Fields.Count - 1
                    ' Each null field is written back to Rs1. Type 202 (adVarWChar) gets an empty
                    ' string and every other type gets 0. This runs before the column copies
                    ' below, so they never read DBNull from a field that was null.
                    If IsDBNull(Rs1.Fields(J).Value) Then
                        If Rs1.Fields(J).Type = 202 Then
                            Rs1.Fields(J).Value = ""
                        Else
                            Rs1.Fields(J).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                ' These form-level fields hold the current row's values for the calls later in
                ' this iteration. Nothing here clears them between rows.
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
                ' MC and MNOW are both taken from the same CST column.
                MNOW = Rs1.Fields("CST").Value
                MPIC = Rs1.Fields("PICST").Value
                MMEA = Rs1.Fields("MEA").Value
                MPQ = Rs1.Fields("QNTY").Value
                MCFT = Rs1.Fields("PACK").Value
                MNW = Rs1.Fields("NW").Value
                MGW = Rs1.Fields("GW").Value
                '=== Project cstm
                MSASONB = Rs1.Fields("SASONBR").Value
                MBARCODENB = Rs1.Fields("BARCODENBR").Value
                PiQtMfaRate = Rs1.Fields("CRUSD").Value
                PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                MNCMNBR = Rs1.Fields("NCMNBR").Value
                SPMRK42 = Rs1.Fields("SPMARK").Value
                SPMRK43 = Rs1.Fields("SPMARKCSTM").Value
                '=== Process data to dbs ===
                TODES = "N"
                TODBS = "Y"
                ' When MFA is not blank, FAMD becomes "Y", and this method never sets it back.
                ' Non-HKS rows then call PiToMdb followed by PiToFcty. The HKS branch does no
                ' work.
                If Trim(MFA) <> "" Then
                    '=== for InProject, create material cost
                    FAMD = "Y"
                    If CaseType <> "HKS" Then
                        PiToMdb()
                        PiToFcty()
                    Else
                        '=== for HKS
                        If Trim(MPUMK) = "" Then
                            '=== for cost not in Project
                            '=== here no thing to be done, just ready for PiToCstm ====
                        End If
                    End If
                End If
                ' A row qualifies if any one condition holds. For example, MPIC=0 with a blank MFA
                ' and MQUP=5 still enters this block. In the non-HKS path TODES is "Y" only while
                ' PiToCstm runs and "N" while PiToCnty runs. In the HKS path TODES is set to "Y"
                ' and straight back to "N", with no call in between.
                If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                    If CaseType <> "HKS" Then
                        TODES = "Y"
                        PiToCstm()
                        TODES = "N"
                        PiToCnty()
                    Else
                        '=== for HKS
                        If Trim(MPUMK) = "" Then
                            '=== for cost not in Project
                            TODES = "Y"
                            TODES = "N"
                        End If
                    End If
                End If
                ' ItemToOdstatu runs for every row, while ItemToQtstatu runs only when CaseType is
                ' not "HKS".
                ItemToOdstatu()
                If CaseType <> "HKS" Then
                    ItemToQtstatu()
                End If
                ' The cursor advances only after every call for the row has finished, and HH moves
                ' with it for the next caption.
                Rs1.MoveNext()
                HH += 1
            Loop
            ' For LOCAL and AZURE only the status recordsets are closed and their connections stay
            ' open. Every other version closes both.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' The RsOpOdst and RsOpQtst flags keep these closes from running on recordsets
                ' that are not open, and each flag is reset to "N" afterward.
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
                ' Rs3 and Conn3 are closed in both branches. Rs4 and Conn4 stay open with RsOp4
                ' still "Y", which the check at the start of the next call depends on.
                If RsOp3 = "Y" Then
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                End If
            End If
        End If
    End Sub
End Class
