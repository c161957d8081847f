' Rebuilds the invoice detail table so that its lines are grouped by P/I number in the order those
' numbers first appear in Rs1. A packing database opened as Rs10 collects each distinct P/I number
' once and numbers it in INORDER. Rs4 is then reopened on an invoice database named from
' Cmb1stPino, and Rs7 on a source database under the same name. For each P/I in INORDER order,
' every matching Rs7 line is appended to Rs4, and the running totals are updated. Rs1 and Rs4 must
' already be open when the method starts, and Rs4 is left open when it returns.
Imports ADODB
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports vb = Microsoft.VisualBasic
Imports ClsLib

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read twice as the P/I number that names the Rs4 and Rs7 database files; it is not set in
    ''' this method.
    ''' </summary>
    Dim Cmb1stPino As String
    ''' <summary>
    ''' This and the next two fields are running sums of rounded unit price times PSHQTY, reset
    ''' before the copy loop.
    ''' </summary>
    Dim TAMTCBC As Double
    Dim TAMTINV As Double
    Dim TAMTUDR As Double
    Public Sub Rs4ChangeToRs7ThenToRs4()
        Dim i As Integer
        Dim j As Integer
        Me.Text = "重新整理 P/I 的順序 !!![11111]"
        Call AdoPkPiOrder()
        Mdb10 = CmbPkDir & Trim(PKNO) & ".MDB;"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        ' Mdb10 already ends in ";", so appending the password attribute directly still produces a
        ' valid connection string.
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs10.CursorLocation = CursorLocationEnum.adUseServer
        SqlString10 = "TABLE1"
        Rs10.Index = "PIODNB"
        ' A server-side keyset cursor opened with adCmdTableDirect lets the code set Index and
        ' call Seek on the Jet table.
        Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp10 = "Y"

        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        ' Walks Rs1 in ITMREC order and skips blank P/I numbers, so Rs10 receives each distinct
        ' non-blank P/I once.
        Do While Rs1.EOF = False
            Me.Text = "重新整理 P/I 的順序 !!![11111]   " & Rs1.Fields("ITMREC").Value
            PINO = Trim(Rs1.Fields("PIODNB").Value)
            If Trim(PINO) <> "" Then
                Rs10.Requery()
                Rs10.Index = "PIODNB"
                Rs10.Seek(PINO, SeekEnum.adSeekFirstEQ)
                If Rs10.EOF = True Then
                    Rs10.AddNew()
                    ' Blank text fields and zero every other field first, so the new row has no
                    ' nulls before its key columns are set.
                    For i = 0 To Rs10.Fields.Count - 1
                        If Rs10.Fields(i).Type = DataTypeEnum.adVarWChar Then
                            Rs10.Fields(i).Value = ""
                        Else
                            Rs10.Fields(i).Value = 0
                        End If
                    Next

                    ' INORDER is taken from the current record count, so sorting by INORDER later
                    ' replays the P/I numbers in the order Rs1 first listed them.
                    Rs10.Fields("INORDER").Value = Rs10.RecordCount + 1
                    Rs10.Fields("PIODNB").Value = PINO
                    Rs10.Update()
                End If

            End If
            Rs1.MoveNext()
        Loop

        ' The Rs4 opened by the caller is closed here and reopened below on a file chosen by PIQT.
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"

        PINO = Cmb1stPino

        ' For combined invoices, InvKind is "CMB" only while AdoInFile runs and is then cleared,
        ' and the file comes from ExpCmbInvDir; otherwise the name also carries the PKTRN prefix.
        If PIQT = "CMB" Then
            InvKind = "CMB"
            InvKind2 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then
                Call AdoInFile()
            End If
            InvKind = ""

            Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
        Else
            InvKind = ""
            InvKind2 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then
                Call AdoInFile()
            End If
            Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB;"
        End If

        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseServer
        Rs4.Index = "ITMREC"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"

        PINO = Cmb1stPino
        If PIQT = "CMB" Then
            Mdb7 = CmbInvDir & PINO & ".MDB;"
        Else
            Mdb7 = StTemInvDir & PINO & ".MDB;"
        End If
        TblName = "TABLE1"
        TblNameA = "TABLE1"
        Conn7 = New ADODB.Connection
        Rs7 = New ADODB.Recordset
        Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs7.CursorLocation = CursorLocationEnum.adUseServer
        Rs7.Index = "PINOSRCN"
        SqlString7 = "TABLE1"
        Rs7.Open(SqlString7, Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp7 = "Y"

        TAMT = 0
        TAMTCBC = 0
        TAMTINV = 0
        TAMTUDR = 0

        Me.Text = "重新整理 P/I 的順序 !!![22222]"
        Rs10.Requery()
        Rs10.Index = "INORDER"
        ' MoveFirst on an empty recordset raises an error, so the table is checked for emptiness
        ' before moving.
        If Not (Rs10.BOF = True And Rs10.EOF = True) Then
            Rs10.MoveFirst()
            PINO = Trim(Rs10.Fields("PIODNB").Value)
            Rs10.MoveFirst()
        End If
        ' REC = 1 marks that the next line copied for the current P/I is its first one and must
        ' carry the order header.
        REC = 1
        Do While Rs10.EOF = False
            PINO2 = Rs10.Fields("PIODNB").Value
            Rs7.Requery()
            Rs7.Index = "FCTYPINO"
            Rs7.MoveFirst()
            ' Every Rs7 row is scanned for each P/I, so the copy costs one full pass over Rs7 per
            ' distinct order number.
            Do While Rs7.EOF = False
                If Rs7.Fields("PINO").Value = PINO2 Then
                    Rs4.AddNew()
                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                    ' Fields are copied by position starting at index 1, so Rs4 and Rs7 must share
                    ' the same column order; field 0 is not copied.
                    For j = 1 To Rs4.Fields.Count - 1
                        Rs4.Fields(j).Value = Rs7.Fields(j).Value
                    Next

                    If REC = 1 Then
                        ' A null or zero BATCH gives a header without the bracketed batch number.
                        If IsDBNull(Rs7.Fields("BATCH").Value) = True OrElse (Rs7.Fields("BATCH").Value = 0) Then
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER[PEDIDO] NO. " & PINO2 & " <<<<<"
                        Else
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER[PEDIDO] NO. " & PINO2 & "[" & Rs7.Fields("BATCH").Value & "] <<<<<"
                        End If
                        REC = 2
                    End If

                    Rs4.Update()

                    ' Each unit price is rounded to the chosen number of decimals (4, 3, 1 or the
                    ' default 2) before it is multiplied. For example, with OptDci3, QUP 12.34567
                    ' and PSHQTY 10, Format gives "12.346", which adds 123.46 to TAMT.
                    If OptDci4.Checked = True Then
                        TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                        TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.####")) * Rs4.Fields("PSHQTY").Value
                    Else
                        If OptDci3.Checked = True Then
                            TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                            TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                            TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                            TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.###")) * Rs4.Fields("PSHQTY").Value
                        Else
                            If OptDci1.Checked = True Then
                                TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                                TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                                TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                                TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.#")) * Rs4.Fields("PSHQTY").Value
                            Else
                                TAMT += CDbl(Format(Rs4.Fields("QUP").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                                TAMTINV += CDbl(Format(Rs4.Fields("UPINV").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                                TAMTCBC += CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                                TAMTUDR += CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.##")) * Rs4.Fields("PSHQTY").Value
                            End If
                        End If
                    End If
                End If
                Rs7.MoveNext()
            Loop

            Rs10.MoveNext()
            ' The flag is reset so the first line of the next P/I also gets a header.
            REC = 1
        Loop

        ' Rs7 and Rs10 are closed here, but Rs4 stays open with RsOp4 = "Y" for the code that runs
        ' next.
        Rs7.Close()
        Conn7.Close()
        RsOp7 = "N"

        Rs10.Close()
        Conn10.Close()
        RsOp10 = "N"

    End Sub
End Class
