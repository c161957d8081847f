' Classifies one packing-list row held in Rs1 by which of its fields are blank or zero, writing a
' code into its CTN field and sometimes into PKTYPE. The rules are separate If blocks tested in
' turn on the current row. The all-zero-weight case may move the cursor with Requery and Seek to
' relabel a run of rows, and it ends back on the PKRCN row. CallRs1Pk opens Rs1 as an indexed,
' server-side, table-direct recordset, which the Seek calls rely on.
Imports ADODB

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the ITMREC of the row just after the current one; it is the upper bound of the
    ''' backward relabelling walk.
    ''' </summary>
    Dim ChkPkTypeRec#
    ''' <summary>
    ''' Blocks one to four require different zero patterns across PK1, PK2, NW, GW and MEA, so at
    ''' most one of them matches a given row.
    ''' </summary>
    Sub JudgeEachPkgType()

        'PI house bill SHJ SH-H-CN-MEA NMFC
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And _
            Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And _
            Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "3O4"  '可能是多色迭印，多色收缩
            Rs1.Update()
        End If

        'PI house bill SHJ SH-H-CN-MEA NMFC
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And _
            Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And _
            Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "1O0" '可能是单色迭印，单色收缩
            Rs1.Update()
        End If

        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And _
            Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And _
            Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 And Rs1.Fields("MEA").Value = 0 Then
            Rs1.Fields("CTN").Value = "2O1" '2O1-20YT,PI描述栏可能有2YT数量栏提取控制
            Rs1.Update()
        End If

        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And _
            Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And _
            Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "2O3"
            Rs1.Update()
        End If

        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And _
            Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And _
            Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 And Rs1.Fields("MEA").Value = 0 Then
            If Rs1.Fields("PKTYPE").Value = "P" Then '是一种包装方式
                ' The Index is set again after Requery because Seek locates rows through the named
                ' ITMREC index.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKRCN)
                Rs1.Fields("CTN").Value = "5P"
                Rs1.Fields("PKTYPE").Value = "P"
                Rs1.Update()
            Else '测试有时候给的PK是pallet数，但是后面的数量和重量却没有给。
                Dim nmkok$ = ""
                ' Both inner branches end with Exit Do, so the body runs once and only looks at
                ' the single row after the current one.
                Do While nmkok = ""
                    Rs1.MoveNext() '前提是该记录删除了，如果没有删除，返回的该标题行，而原记录这时只剩下PK1不为零的记录了。因为另一行数量单行的已经更新成外箱了。
                    If Rs1.EOF = False Then
                        ChkPkTypeRec = Rs1.Fields("ITMREC").Value
                        If Rs1.Fields("PKTYPE").Value = "M" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(ChkPkTypeRec)
                            If Rs1.EOF = False Then
                                ' Walks backward from the row after PKRCN down to PKRCN. For
                                ' example, with PKRCN 10 and next ITMREC 12, row 12 gets 4M7, row
                                ' 11 (if present) gets 4M6, and row 10 gets 4M5.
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
                                    ' Stepping before the first record sets BOF, so the cursor is
                                    ' put back on a real row before the walk stops.
                                    If Rs1.BOF Then Rs1.MoveFirst() : Exit Do
                                Loop
                                ' Returns to PKRCN so that the following block tests that row.
                                Rs1.Seek(PKRCN)
                            End If
                        Else
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(PKRCN)
                            Rs1.Fields("CTN").Value = "2O2"
                            ' A next row that is not of type M makes the PKRCN row an ordinary
                            ' carton row with PKTYPE cleared.
                            Rs1.Fields("PKTYPE").Value = ""
                            Rs1.Update()
                        End If
                        Exit Do
                    Else
                        ' At end of file nothing is relabelled, and the cursor only goes back to
                        ' PKRCN.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKRCN)
                        nmkok = "N"
                        Exit Do
                    End If
                Loop
            End If
        End If

        ' This block tests the current row, which after the block above is the PKRCN row again.
        If Trim(Rs1.Fields("PIODNB").Value) = "" And Rs1.Fields("RCN").Value = 0 And _
            Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("SQ").Value = 0 And _
            Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            If Rs1.Fields("NMK").Value = "Y" Then '是一种包装方式
                Rs1.Fields("CTN").Value = "5PDES"
                Rs1.Update()
            Else
                If Rs1.Fields("NMK").Value = "L" Then '是一种包装方式
                    ' With NMK "L" the code reads only the previous row's PKTYPE and then steps
                    ' forward again. Any NMK value other than "Y" or "L" leaves CTN unchanged.
                    Rs1.MovePrevious()
                    If Rs1.Fields("PKTYPE").Value = "M" Then '是一种包装方式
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
        ' The trailing semicolon ends the Data Source clause when this path is joined into the
        ' connection string below.
        Mdb1 = OPKDIR & PKNO & ".MDB;"
        TblName = "TABLE1"
        CC = ""
        AdoPkFile()
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Index and Seek work only on a server-side cursor opened with adCmdTableDirect, so the
        ' cursor location, index and command type are set together.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp1 is set to "Y" only after the open succeeds.
        RsOp1 = "Y"
    End Sub

End Class
