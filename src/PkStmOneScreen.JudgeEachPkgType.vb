' JudgeEachPkgType gives the current Rs1 row a code in CTN, and sometimes PKTYPE, based on which
' of PIODNB, RCN, PK1, PK2, SQ, NW, GW and MEA are blank or zero, and saves each change with
' Update. CallRs1Pk and CallRs5PiFile each open a password-protected Jet database over ADODB as an
' ITMREC-indexed table recordset, held in Rs1 or Rs5, and mark it open. JudgeEachPkgType needs Rs1
' opened by CallRs1Pk and placed on a row, and it also reads PKRCN. Each rule tests whatever row
' the cursor is on, so a move or seek in one rule changes the row that later rules see.
Imports ADODB
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form
    '-----------------------------------------------------------------------------
    Sub JudgeEachPkgType()
        ' There are no Else links, but the PK1/PK2/NW/GW/MEA patterns keep these first blocks
        ' apart. For example, PK1=5 and PK2=3 with every measure nonzero matches only this block
        ' and gives 3O4.
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value <> 0 _
 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "3O4"
            Rs1.Update()
        End If
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 _
 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "1O0"
            Rs1.Update()
        End If
        ' PK1 is set but net weight, gross weight and measurement are all zero, which gives 2O1.
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 _
 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 And Rs1.Fields("MEA").Value = 0 Then
            Rs1.Fields("CTN").Value = "2O1"
            Rs1.Update()
        End If

        ' There are no pack counts but all measures are present, which gives 2O3.
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 _
 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "2O3"
            Rs1.Update()
        End If


        ' This row has order data and SQ but no pack counts or measures. Its code depends on its
        ' PKTYPE and on the row after it.
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 _
 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 And Rs1.Fields("MEA").Value = 0 Then
            If Rs1.Fields("PKTYPE").Value = "P" Then
                ' Option 1 is adSeekFirstEQ. The 5P code is written to the row whose ITMREC equals
                ' PKRCN, which may not be the row that was tested.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKRCN, 1)
                Rs1.Fields("CTN").Value = "5P"
                Rs1.Fields("PKTYPE").Value = "P"
                Rs1.Update()
            Else
                Dim MISCHK As String = ""
                ' The tested row's ITMREC is kept so the cursor can come back to it after looking
                ' ahead.
                Dim ChkPkNowRec As Double = Rs1.Fields("ITMREC").Value
SKIPPKTYPENM:
                ' Only the row right after this one is checked. An "M" there closes a multi-row
                ' group, and anything else gives this row 2O2 with PKTYPE cleared.
                If MISCHK = "" Then
                    ' MISCHK is empty on the first pass only. At EOF it becomes "N", and the jump
                    ' back then skips the whole check.
                    Rs1.MoveNext()
                    If Rs1.EOF = False Then
                        ChkPkTypeRec = Rs1.Fields("ITMREC").Value
                        If Rs1.Fields("PKTYPE").Value = "M" Then
                            ' Requery resets the cursor, so the index is set again and the "M" row
                            ' is found before the backward walk.
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(ChkPkTypeRec, 1)
                            If Rs1.EOF = False Then
                                ' Walks backward from the "M" row to row PKRCN. The "M" row gets
                                ' 4M7, row PKRCN gets 4M5 and each row between gets 4M6. The loop
                                ' stops once MovePrevious lands below PKRCN, and the cursor then
                                ' returns to the current row.
                                Do While Rs1.Fields("ITMREC").Value <= ChkPkTypeRec And Rs1.Fields("ITMREC").Value >= PKRCN
                                    If Rs1.Fields("ITMREC").Value = ChkPkTypeRec Then
                                        Rs1.Fields("CTN").Value = "4M7"
                                        Rs1.Fields("PKTYPE").Value = "M"
                                    Else
                                        If Rs1.Fields("ITMREC").Value = PKRCN Then
                                            Rs1.Fields("CTN").Value = "4M5"
                                            Rs1.Fields("PKTYPE").Value = "M"
                                        Else
                                            Rs1.Fields("CTN").Value = "4M6"
                                            Rs1.Fields("PKTYPE").Value = "M"
                                        End If
                                    End If
                                    Rs1.Update()
                                    Rs1.MovePrevious()
                                    ' At BOF the cursor moves to the first record and the loop
                                    ' ends, so no row is processed twice.
                                    If Rs1.BOF Then Rs1.MoveFirst() : Exit Do
                                Loop
                                ' After the walk, the cursor returns to the row that was
                                ' originally tested.
                                Rs1.Seek(ChkPkNowRec, ADODB.SeekEnum.adSeekFirstEQ)
                            End If
                        Else
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(ChkPkNowRec, ADODB.SeekEnum.adSeekFirstEQ)
                            Rs1.Fields("CTN").Value = "2O2"
                            Rs1.Fields("PKTYPE").Value = ""
                            Rs1.Update()
                        End If
                    Else
                        ' When there is no next row, the cursor is left on row PKRCN and no CTN is
                        ' written.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKRCN, 1)
                        MISCHK = "N"
                        GoTo SKIPPKTYPENM
                    End If
                End If
            End If
        End If


        ' These are description rows, with PIODNB blank and RCN and SQ zero but PK1 and measures
        ' present. Rows that matched a block above do not fit this pattern unless the cursor has
        ' moved.
        If Trim(Rs1.Fields("PIODNB").Value) = "" And Rs1.Fields("RCN").Value = 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("SQ").Value = 0 _
 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            ' NMK "Y" gives 5PDES. "L" defers to the previous row. Any other NMK leaves CTN
            ' unchanged.
            If Rs1.Fields("NMK").Value = "Y" Then
                Rs1.Fields("CTN").Value = "5PDES"
                Rs1.Update()
            Else
                If Rs1.Fields("NMK").Value = "L" Then
                    ' The cursor steps back to read the previous row's PKTYPE and then forward
                    ' again. A previous "M" gives 4MDES, and anything else gives 5PDES.
                    Rs1.MovePrevious()
                    If Rs1.Fields("PKTYPE").Value = "M" Then
                        Rs1.MoveNext()
                        Rs1.Fields("CTN").Value = "4MDES"
                        Rs1.Update()
                    Else
                        Rs1.MoveNext()

                        Rs1.Fields("CTN").Value = "5PDES"

                        Rs1.Update()
                    End If
                End If
            End If
        End If
    End Sub
    Sub CallRs1Pk()
        ' mdb1 ends in ";", so the password clause can be joined directly after it in the
        ' connection string.
        mdb1 = OPKDIR & PKNO & ".MDB;"
        TblName = "TABLE1"
        CC = ""
        AdoPkFile()
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
             & mdb1 + "Jet OLEDB:Database Password=" & PSWD & ";")
        ' CursorLocation 2 is adUseServer. Open uses adOpenKeyset (1), adLockOptimistic (3) and
        ' adCmdTableDirect (512), and the table-direct server cursor is what allows Index and
        ' Seek.
        Rs1.CursorLocation = 2
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        ' RsOp1 set to "Y" records that Rs1 is open.
        RsOp1 = "Y"
    End Sub
    Sub CallRs5PiFile()
        ' This mirrors CallRs1Pk for the PI database in Rs5. NowIndexRs5 records that ITMREC is
        ' the active index.
        AdoPiFile()
        mdb5 = OPIDIR & PINO & ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
             & mdb5 + "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = 2
        Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, 1, 3, 512)
        RsOp5 = "Y"
        NowIndexRs5 = "ITMREC"
    End Sub

End Class
