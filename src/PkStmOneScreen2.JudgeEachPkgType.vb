' Assigns a packing code (CTN) to the current row of the Rs1 recordset, and opens the two Jet
' databases that this logic and its callers read. CallRs1Pk must run first. It opens Rs1 as a
' direct table with the ITMREC index, which JudgeEachPkgType relies on for its Requery and Seek
' calls. JudgeEachPkgType tests which of PK1, PK2, NW, GW and MEA are zero. It may move the
' cursor, and for some cases it rewrites a run of rows that starts at the shared PKRCN record
' number.
Imports ADODB
Partial Public Class PkStmOneScreen2


    ''' <summary>
    ''' The PK1/PK2 and NW/GW/MEA tests make the first five blocks mutually exclusive, and rows with
    ''' mixed weights match none of them. The last block reads whichever row the cursor is on once
    ''' the 2O2 branch has finished, and that can be the PKRCN row.
    ''' </summary>
    Public Sub JudgeEachPkgType()
        '#######3O4
        If Trim(Rs1!PIODNB) <> "" And Rs1!RCN <> 0 And Rs1!PK1 <> 0 And Rs1!PK2 <> 0 And Rs1!SQ >= 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 Then
            Rs1!CTN = "3O4"
            Rs1.Update()
        End If
        '#######1O0
        If Trim(Rs1!PIODNB) <> "" And Rs1!RCN <> 0 And Rs1!PK1 <> 0 And Rs1!PK2 = 0 And Rs1!SQ >= 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 Then
            Rs1!CTN = "1O0"
            Rs1.Update()
        End If
        '#######2O1
        If Trim(Rs1!PIODNB) <> "" And Rs1!RCN <> 0 And Rs1!PK1 <> 0 And Rs1!PK2 = 0 And Rs1!SQ >= 0 And Rs1!NW = 0 And Rs1!GW = 0 And Rs1!MEA = 0 Then
            Rs1!CTN = "2O1"
            Rs1.Update()
        End If
        '#######2O3
        If Trim(Rs1!PIODNB) <> "" And Rs1!RCN <> 0 And Rs1!PK1 = 0 And Rs1!PK2 = 0 And Rs1!SQ >= 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 Then
            Rs1!CTN = "2O3"
            Rs1.Update()
        End If
        '########2O2
        If Trim(Rs1!PIODNB) <> "" And Rs1!RCN <> 0 And Rs1!PK1 = 0 And Rs1!PK2 = 0 And Rs1!SQ >= 0 And Rs1!NW = 0 And Rs1!GW = 0 And Rs1!MEA = 0 Then
            ' Requery resets the position, so the index is set again and Seek lands on PKRCN. That
            ' row is the one marked 5P.
            If Rs1!PKTYPE = "P" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKRCN)
                Rs1!CTN = "5P"
                Rs1!PKTYPE = "P"
                Rs1.Update()
            Else
                ' LookPis is set to "N" only at EOF. Every other path leaves the loop through Exit
                ' Do, so at most one row ahead is examined.
                Dim LookPis = ""
                ' Holds the judged row's ITMREC so the row can be found again after Requery.
                Dim ChkPkNowRec As Double = Rs1!ITMREC
                Do While LookPis = ""
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        ' ChkPkTypeRec is not declared in this method. It keeps the M row's number
                        ' across the Requery.
                        ChkPkTypeRec = Rs1!ITMREC
                        If Rs1!PKTYPE = "M" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(ChkPkTypeRec)
                            If Not Rs1.EOF Then
                                ' Walks backward from the M row down to PKRCN. For example, with
                                ' PKRCN 10 and M at 13, row 13 gets 4M7, rows 12 and 11 get 4M6,
                                ' and row 10 gets 4M5. The cursor then returns to the row being
                                ' judged.
                                Do While Rs1!ITMREC <= ChkPkTypeRec And Rs1!ITMREC >= PKRCN   '·µ»ØEAN19Îª¶þÁãÁã¾ÍÏÂÒ»¸öºÅÊÇP----
                                    If Rs1!ITMREC = ChkPkTypeRec Then
                                        Rs1!CTN = "4M7"
                                        Rs1!PKTYPE = "M"
                                    ElseIf Rs1!ITMREC = PKRCN Then
                                        Rs1!CTN = "4M5"
                                        Rs1!PKTYPE = "M"
                                    Else
                                        Rs1!CTN = "4M6"
                                        Rs1!PKTYPE = "M"
                                    End If
                                    Rs1.Update()
                                    Rs1.MovePrevious()
                                    ' Passing the first row returns to it and stops, so the loop
                                    ' never reads fields at BOF.
                                    If Rs1.BOF Then Rs1.MoveFirst() : Exit Do
                                Loop
                                ' The index is still ITMREC from the earlier assignment, so this
                                ' Seek goes back to the judged row.
                                Rs1.Seek(ChkPkNowRec)
                            End If
                            Exit Do
                        Else
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            ' The row being judged, found again by its ITMREC, is marked 2O2.
                            Rs1.Seek(ChkPkNowRec)  '¿ÉÒÔÈ·¶¨µÄµÚÒ»°üÓÐ£¨ÉÏ´ÎÅÐ¶ÏÓÐIDÖµ£©£¨Õâ´Î»ñÈ¡£©ÀàÐÍºÍÉÏ´Î²»Ò»Ñù----
                            Rs1!CTN = "2O2"
                            Rs1!PKTYPE = ""
                            Rs1.Update()
                            Exit Do
                        End If
                    Else
                        ' At EOF no code is written. The cursor is put back on PKRCN and the loop
                        ' ends.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKRCN)
                        LookPis = "N"
                    End If
                Loop
            End If
        End If
        '##################################END 2O2
        '#############»¹ÓÐRCNÓë¼þÊý¿¼ÂÇ
        If Trim(Rs1!PIODNB) = "" And Rs1!RCN = 0 And Rs1!PK1 <> 0 And Rs1!SQ = 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 Then
            If Rs1!NMK = "Y" Then
                Rs1!CTN = "5PDES"
                Rs1.Update()
            Else
                If Rs1!NMK = "L" Then
                    ' MovePrevious followed by MoveNext returns to the tested row before it is
                    ' written.
                    Rs1.MovePrevious()
                    If Rs1!PKTYPE = "M" Then
                        Rs1.MoveNext()
                        Rs1!CTN = "4MDES"
                        Rs1.Update()
                    Else
                        Rs1.MoveNext()
                        Rs1!CTN = "5PDES"
                        Rs1.Update()
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub CallRs1Pk()
        ' The trailing semicolon ends the Data Source part, so the password setting can be
        ' appended directly. For PKNO A1 the source becomes OPKDIR followed by "A1.MDB;".
        Mdb1 = OPKDIR + PKNO + ".MDB;"
        TblName = "TABLE1"
        CC = ""
        Call AdoPkFile()
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek needs a server-side cursor, an index and adCmdTableDirect together. Keyset with
        ' optimistic locking lets Update write rows back.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Marks Rs1 as open for other code.
        RsOp1 = "Y"
    End Sub
    ''' <summary>
    ''' Opens the PI database into Rs5 the same way as Rs1. Here AdoPiFile runs before the path is
    ''' built, and NowIndexRs5 records the active index.
    ''' </summary>
    Public Sub CallRs5PiFile()
        Call AdoPiFile()
        Mdb5 = OPIDIR + PINO + ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y" : NowIndexRs5 = "ITMREC"
    End Sub


End Class
