' Rebuilds stock-order data for orders handled outside MRP, passing work through shared recordset
' variables (Rs1, Rs4, Rs11, Rs22) rather than parameters. CallNoMrpMaodrcrdForTemp opens the
' order-header table in Rs22 and the material master in Rs4, and both must be open before the
' other two methods run. ReturnOdrQStkQToMatlist walks every header. For "S" orders it adds each
' item's five-slot received, returned and rejected quantities into the master, and for "Y" orders
' with a close date it clears that date. DoNoMrpMatodrExtendReDo takes an item file already open
' in Rs1, refreshes its MAKE rows from the master, moves the file aside as OLD and copies selected
' rows into a fresh file.
Imports ADODB

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Sub CallNoMrpMaodrcrdForTemp()
        ExpTableStru.TODES = "NOMRP"
        MfaBrarorexA.AdoMaodRcrd()
        Mdb22 = StkDir & "PMAODRCD.MDB;"
        SqlString22 = "TABLE1"
        Conn22 = New Connection
        Rs22 = New Recordset
        Conn22.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb22 & " Jet OLEDB:Database Password=" & PSWD & ";")
        ' Server-side location (2), keyset cursor (1), optimistic locking (3) and table-direct
        ' option (512) are what Jet needs for the Index property and Seek, so Index is set before
        ' Open.
        Rs22.CursorLocation = 2
        Rs22.Index = "MAODNBR"
        Rs22.Open(SqlString22, Conn22, 1, 3, 512)
        RsOp22 = "Y"
        MatTurn = 1
        MfaBom.AllMatList()
        Mdb4 = ProdDir & "MAT1.MDB;"
        SqlString4 = "MAT1"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        ' Rs4 stays open after this method returns, and the other two methods Seek on it by
        ' MATNBR.
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = 2
        Rs4.Index = "MATNBR"
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"
    End Sub

    Sub ReturnOdrQStkQToMatlist()
        Rs22.Requery()
        Rs22.Index = "MAODNBR"
        Rs22.MoveFirst()
        ' A JOINMSTK of "N" is skipped, "Y" is handled only when a close date exists, "S" adds
        ' quantities to the master, and any other value does nothing.
        Do While Not Rs22.EOF
            If Trim(Rs22.Fields("JOINMSTK").Value) <> "N" Then
                ' #12/30/1899# is the date with value 0, so this test means a close date has been
                ' recorded.
                If Trim(Rs22.Fields("JOINMSTK").Value) = "Y" And Rs22.Fields("MRPCLOSE").Value <> #12/30/1899# Then
                    PINO = Trim(Rs22.Fields("MAODNBR").Value)
                    MAODR = Trim(Rs22.Fields("MAODNBR").Value)
                    TODES = "NOMRP"
                    MfaBrarorexA.AllMatOdrFile()
                    Mdb1 = MatStkOdrDir & PINO & ".MDB;"
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection
                    Rs1 = New ADODB.Recordset
                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs1.CursorLocation = 2
                    Rs1.Index = "ITMREC"
                    Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                    RsOp1 = "Y"
                    If Rs1.RecordCount > 0 Then
                        Rs1.MoveFirst()
                        Do While Not Rs1.EOF
                            MATN = Rs1.Fields("MATNBR").Value
                            If Format(Rs1.Fields("MRPCLOSEBEODRQ").Value, "####0.####") <> 0 Then
                            Else
                                If Format(Rs1.Fields("MRPCLOSEPACQ").Value, "####0.####") <> 0 Then
                                End If
                            End If
                            Rs1.MoveNext()
                        Loop
                    End If
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    ' Writing 0 stores that same zero date, so this header fails the test above on
                    ' later passes and is not handled twice.
                    Rs22.Fields("MRPCLOSE").Value = 0
                    Rs22.Update()
                Else
                    If Trim(Rs22.Fields("JOINMSTK").Value) = "S" Then
                        PINO = Trim(Rs22.Fields("MAODNBR").Value)
                        MAODR = Trim(Rs22.Fields("MAODNBR").Value)
                        ' Setting Text changes the form caption, which shows the order being
                        ' processed.
                        Text = "處理 非 MRP 庫存訂單 " & MAODR
                        TODES = "NOMRP"
                        MfaBrarorexA.AllMatOdrFile()
                        Mdb1 = MatStkOdrDir & PINO & ".MDB;"
                        SqlString1 = "TABLE1"
                        Conn1 = New ADODB.Connection
                        Rs1 = New ADODB.Recordset
                        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs1.CursorLocation = 2
                        Rs1.Index = "ITMREC"
                        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                        RsOp1 = "Y"
                        If Rs1.RecordCount > 0 Then
                            Rs1.MoveFirst()
                            Do While Not Rs1.EOF
                                MATN = Rs1.Fields("MATNBR").Value
                                ' The Requery before Seek picks up the Update from the previous
                                ' item, which matters when two items share a material.
                                Rs4.Requery()
                                Rs4.Index = "MATNBR"
                                ' Seek option 1 positions on the first matching key. A material
                                ' missing from the master leaves EOF true, and that item is
                                ' skipped.
                                Rs4.Seek(MATN, 1)
                                If Not Rs4.EOF Then
                                    ' Each value is formatted with "####0.####", which rounds it
                                    ' to four decimals, and then converted by CDbl. For example,
                                    ' STKQ 10 with BQ01 2.5 and BQ02–BQ05 at 0 becomes 12.5. RTNQ
                                    ' and BADQ below add their five slots the same way.
                                    Rs4.Fields("STKQ").Value = CDbl(Format(Rs4.Fields("STKQ").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BQ01").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BQ02").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BQ03").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BQ04").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BQ05").Value, "####0.####"))
                                    Rs4.Fields("RTNQ").Value = CDbl(Format(Rs4.Fields("RTNQ").Value, "####0.####")) + CDbl(Format(Rs1.Fields("RTNQ01").Value, "####0.####")) + CDbl(Format(Rs1.Fields("RTNQ02").Value, "####0.####")) + CDbl(Format(Rs1.Fields("RTNQ03").Value, "####0.####")) + CDbl(Format(Rs1.Fields("RTNQ04").Value, "####0.####")) + CDbl(Format(Rs1.Fields("RTNQ05").Value, "####0.####"))
                                    Rs4.Fields("BADQ").Value = CDbl(Format(Rs4.Fields("BADQ").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BADQ01").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BADQ02").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BADQ03").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BADQ04").Value, "####0.####")) + CDbl(Format(Rs1.Fields("BADQ05").Value, "####0.####"))
                                    Rs4.Update()
                                End If
                                Rs1.MoveNext()
                            Loop
                        End If
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                    End If
                End If
            End If
            Rs22.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Expects Rs1 open on the item file for order PINO and Rs4 open on the material master.
    ''' </summary>
    Public Sub DoNoMrpMatodrExtendReDo()
        ' Dir returns an empty string when the folder is absent, so each level is created only
        ' once.
        If Trim(Dir(DistDir & "PROD2", vbDirectory)) = "" Then
            MkDir(DistDir & "PROD2")
        End If
        If Trim(Dir(DistDir & "PROD2\NOMRP", vbDirectory)) = "" Then
            MkDir(DistDir & "PROD2\NOMRP")
        End If
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Only rows typed MAKE take PH and SFCTY from the master, so SFCTY may change to
            ' whatever the master holds.
            If Trim(Rs1.Fields("SFCTY").Value) = "MAKE" Then
                MATN = Rs1.Fields("MATNBR").Value
                Rs4.Requery()
                Rs4.Seek(MATN, 1)
                If Not Rs4.EOF Then
                    Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                    Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                    Rs1.Update()
                End If
            End If
            Rs1.MoveNext()
        Loop
        ' Closing Rs1 and Conn1 releases the open file, so it can be renamed below.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        ' Rename fails when the target name already exists, so the previous OLD copy is
        ' deleted first.
        If Trim(Dir(MatStkOdrDir & "OLD" & PINO & ".MDB", vbNormal)) <> "" Then
            Kill(MatStkOdrDir & "OLD" & PINO & ".MDB")
        End If
        If Trim(Dir(MatStkOdrDir & PINO & ".MDB", vbNormal)) <> "" Then
            Rename(MatStkOdrDir & PINO & ".MDB", MatStkOdrDir & "OLD" & PINO & ".MDB")
        End If
        ' PINO.MDB was just renamed, so the open below depends on AllMatOdrFile, called with TODES
        ' "NOMRP", providing a file at that path.
        TODES = "NOMRP"
        MfaBrarorexA.AllMatOdrFile()
        Mdb1 = MatStkOdrDir & PINO & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = 2
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        RsOp1 = "Y"
        Mdb11 = MatStkOdrDir & "OLD" & PINO & ".MDB;"
        SqlString11 = "TABLE1"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs11.CursorLocation = 2
        Rs11.Index = "ITMREC"
        Rs11.Open(SqlString11, Conn11, 1, 3, 512)
        RsOp11 = "Y"
        Rs11.MoveFirst()
        Do While Not Rs11.EOF
            ' Old rows are kept only when MAMK is "Y" or LSTEP is "N", and all others are dropped
            ' from the new file.
            If Rs11.Fields("MAMK").Value = "Y" Or Trim(Rs11.Fields("LSTEP").Value) = "N" Then
                Rs1.AddNew()
                ' Fields are copied by position, so the old table needs the same field order and
                ' at least as many fields as the new one.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    Rs1.Fields(I).Value = Rs11.Fields(I).Value
                Next
                Rs1.Update()
                ' ITMREC is renumbered to the record count after the add. If the new file starts
                ' empty, the third kept row gets 3. The earlier Update is needed so the count
                ' includes this row.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                ' A positive BEODRQ1ST overwrites BEODRQ, while zero or negative keeps the copied
                ' value.
                If Rs1.Fields("BEODRQ1ST").Value > 0 Then
                    Rs1.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ1ST").Value
                End If
                Rs1.Update()
            End If
            Rs11.MoveNext()
        Loop
        ' These follow-up steps run while Rs1 and Rs11 remain open on the new and OLD files.
        Call DoNomRPMatodrChkMakeStockA()
        Call DoNoMrpReDoCorrect()
    End Sub

End Class
