' Rebuilds the sequence of P/I orders for a packing list and then copies their lines into an
' invoice table in that sequence. The first pass walks the item records in Rs1 by ITMREC and adds
' each new non-blank PIODNB to the package's order table (Rs10), numbering it by INORDER. The
' second pass closes Rs4 and reopens it on an invoice MDB chosen by PIQT, and opens the source
' lines (Rs7). For each order in INORDER sequence it then appends every matching Rs7 line to Rs4
' and adds up amount totals. Rs1 and Rs4 must be open on entry; on return Rs4 stays open while Rs7
' and Rs10 are closed.
Imports ADODB

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' P/I number used to name both the Rs4 and the Rs7 database files.
    ''' </summary>
    Dim Cmb1stPino As String
    ''' <summary>
    ''' Running totals of unit price times PSHQTY. They are reset before the copy pass and built up
    ''' line by line, together with TAMT.
    ''' </summary>
    Dim TAMTCBC As Double
    Dim TAMTINV As Double
    Dim TAMTUDR As Double

    ''' <summary>
    ''' Runs both passes in order: first the order table is filled, then it drives the copy into
    ''' Rs4.
    ''' </summary>
    Public Sub Rs4ChangeToRs7ThenToRs4()
Label101:
        Text = "重新整理 P/I 的順序 !!![11111]"
        '2015/03/25 Modify
        ExpTableStru.AdoPkPiOrder()
        '2015/03/25 End
        ProSinMdl01.Mdb10 = ProSinMdl01.CmbPkDir & Trim(ExpTableStru.PKNO) & ".MDB;"
        ProSinMdl01.Conn10 = New ADODB.Connection
        ProSinMdl01.Rs10 = New ADODB.Recordset
        ' Mdb10 ends with ".MDB;", and that semicolon separates Data Source from the password
        ' property in the connection string.
        ProSinMdl01.Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb10 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' Seek and Index need a server-side cursor opened with adCmdTableDirect, as below.
        ProSinMdl01.Rs10.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.SqlString10 = "TABLE1"
        '2015/08/18 Modify
        ProSinMdl01.Rs10.Index = "PIODNB"
        '2015/08/18 End
        ProSinMdl01.Rs10.Open(ProSinMdl01.SqlString10, ProSinMdl01.Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' RsOp flags are set to "Y" while a recordset is open and to "N" once it is closed.
        ProSinMdl01.RsOp10 = "Y"
        ProSinMdl01.Rs1.Requery()
        ProSinMdl01.Rs1.Index = "ITMREC"
        ' Walking Rs1 in ITMREC order means each P/I is numbered by its first appearance. For
        ' example, items B, A, B, C added to an empty Rs10 give B=1, A=2 and C=3.
        ProSinMdl01.Rs1.MoveFirst()
Labelxxxx:
        If ProSinMdl01.Rs1.EOF = True Then
            GoTo LabelRsEOF
        End If
        Text = "重新整理 P/I 的順序 !!![11111]   " & ProSinMdl01.Rs1.Fields("ITMREC").Value
        ExpTableStru.PINO = Trim(ProSinMdl01.Rs1.Fields("PIODNB").Value)
        'AddNew with Field of PIODNB
        If Trim(ExpTableStru.PINO) = "" Then
' Items with a blank PIODNB add no order row.
Labelxxx9:
            GoTo Label90
        End If
LabelActionAddNew:
        ' 防止發票號碼重複
        ProSinMdl01.Rs10.Requery()
        ProSinMdl01.Rs10.Index = "PIODNB"
        ProSinMdl01.Rs10.Seek(ExpTableStru.PINO)
        ' EOF after Seek means no exact match, so this is a new P/I.
        If ProSinMdl01.Rs10.EOF Then
Labelactions:
            ProSinMdl01.Rs10.AddNew()
            ' Every column gets a non-null default first: "" for adVarWChar and 0 for all other
            ' types.
            For ixt As Integer = 0 To ProSinMdl01.Rs10.Fields.Count - 1
                If ProSinMdl01.Rs10.Fields(ixt).Type = DataTypeEnum.adVarWChar Then
                    ProSinMdl01.Rs10.Fields(ixt).Value = ""
                Else
                    ProSinMdl01.Rs10.Fields(ixt).Value = 0
                End If
Label30x:
            Next
            ' With 3 rows already present, the new row gets INORDER 4.
            ProSinMdl01.Rs10.Fields("INORDER").Value = ProSinMdl01.Rs10.RecordCount + 1
            ProSinMdl01.Rs10.Fields("PIODNB").Value = ExpTableStru.PINO
            ProSinMdl01.Rs10.Update()
        Else
            GoTo Label90
        End If
LabelActionAddNewGo:
Label90:
        ProSinMdl01.Rs1.MoveNext()
        GoTo Labelxxxx
LabelRsEOF:
        ' Rs4 must be open from before this call. It is closed here because it is reopened on the
        ' invoice file built below.
        ProSinMdl01.Rs4.Close()
        ProSinMdl01.Conn4.Close()
        ProSinMdl01.RsOp4 = "N"
        ExpTableStru.PINO = Cmb1stPino

        ' CC is "CMB" only while AdoInFile runs on the CMB path and is cleared right after. The
        ' non-CMB path also puts PKTRN in front of the P/I in the file name.
        If ExpTableStru.PIQT = "CMB" Then
            ProSinMdl01.CC = "CMB"
            ProSinMdl01.CC1 = ""
            ExpTableStru.TblName = "TABLE1"
            ' 2009/08/10
            If ExpTableStru.FALST = "Y" Then
                ExpOdrToHistory.AdoInFile()
            End If
            ' 2009/08/10 End
            ProSinMdl01.CC = ""
            ProSinMdl01.Mdb4 = ProSinMdl01.ExpCmbInvDir & ExpTableStru.PINO & ".MDB;"
        Else
            ProSinMdl01.CC = ""
            ProSinMdl01.CC1 = ""
            ExpTableStru.TblName = "TABLE1"
            ' 2009/08/10
            If ExpTableStru.FALST = "Y" Then
                ExpOdrToHistory.AdoInFile()
            End If
            ' 2009/08/10 End
            ProSinMdl01.Mdb4 = ProSinMdl01.ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
        End If
ActionOpenRs4:
        ' Open ADO Connection #4 of DataBase MDB & Recordset #4 of DataBase MDB
        ProSinMdl01.Conn4 = New ADODB.Connection
        ProSinMdl01.Rs4 = New ADODB.Recordset
        ' Same connection form as Conn10, so Mdb4 must also end with ";".
        ProSinMdl01.Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb4 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs4.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs4.Index = "ITMREC"
        ProSinMdl01.SqlString4 = "TABLE1"
        ProSinMdl01.Rs4.Open(ProSinMdl01.SqlString4, ProSinMdl01.Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp4 = "Y"
        ' PINO is set again from Cmb1stPino so that Mdb7 is named by the same P/I as Mdb4.
        ExpTableStru.PINO = Cmb1stPino

        If ExpTableStru.PIQT = "CMB" Then
            ProSinMdl01.Mdb7 = ProSinMdl01.CmbInvDir & ExpTableStru.PINO & ".MDB;"
        Else
            ProSinMdl01.Mdb7 = ProSinMdl01.StTemInvDir & ExpTableStru.PINO & ".MDB;"
        End If

        ExpTableStru.TblName = "TABLE1"
        ExpTableStru.TblNameA = "TABLE1"

        ' Rs7 opens with the PINOSRCN index and is switched to FCTYPINO in the copy loop. That
        ' index fixes the order of lines within each P/I.
        ProSinMdl01.Conn7 = New ADODB.Connection
        ProSinMdl01.Rs7 = New ADODB.Recordset
        ProSinMdl01.Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb7 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs7.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs7.Index = "PINOSRCN"
        ProSinMdl01.SqlString7 = "TABLE1"
        ' 2007/08/19 Modify
        ProSinMdl01.Rs7.Open(ProSinMdl01.SqlString7, ProSinMdl01.Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp7 = "Y"
        ' 2007/08/19 End
        TAMT = 0
        TAMTCBC = 0
        TAMTINV = 0
        TAMTUDR = 0

        'Add New Item for PI Data
LabelOpenDetail:
        ' Second pass: orders are read in INORDER sequence, so Rs4 is grouped by P/I in first-seen
        ' order.
        Text = "重新整理 P/I 的順序 !!![22222]"
        ProSinMdl01.Rs10.Requery()
        ProSinMdl01.Rs10.Index = "INORDER"
Labeldo:
        ProSinMdl01.Rs10.MoveFirst()
        ExpTableStru.PINO = Trim(ProSinMdl01.Rs10.Fields("PIODNB").Value)
        ProSinMdl01.Rs10.MoveFirst()
        ' REC=1 marks that the next copied line is the first one for the current P/I.
        ExpTableStru.REC = 1

Labeldo1:
        If ProSinMdl01.Rs10.EOF Then
            GoTo LabelCloseAll
        End If

        ' PINO2 keeps the stored value without trimming, and the comparison with Rs7's PINO below
        ' is exact.
        ExpTableStru.PINO2 = ProSinMdl01.Rs10.Fields("PIODNB").Value
        ProSinMdl01.Rs7.Requery()
        ProSinMdl01.Rs7.Index = "FCTYPINO"
        ' Rs7 is scanned from the start for every order, so each order checks every source line.
        ProSinMdl01.Rs7.MoveFirst()
Label70:
        If ProSinMdl01.Rs7.EOF Then
            GoTo Label92
        End If
        If ProSinMdl01.Rs7.Fields("PINO").Value = ExpTableStru.PINO2 Then
Label90xx:
            ProSinMdl01.Rs4.AddNew()
            ' ITMREC carries on from the number of rows already in Rs4.
            ProSinMdl01.Rs4.Fields("ITMREC").Value = ProSinMdl01.Rs4.RecordCount + 1
            ' Fields are copied by position from index 1 on, so this relies on Rs4 and Rs7 having
            ' the same column order. Field 0 is not copied.
            For ixz As Integer = 1 To ProSinMdl01.Rs4.Fields.Count - 1

                ProSinMdl01.Rs4.Fields(ixz).Value = ProSinMdl01.Rs7.Fields(ixz).Value

            Next
            ' Only the first line of each order gets a header in OTL1. For example, P/I A123 with
            ' BATCH 2 gives ">>>>> ORDER[PEDIDO] NO. A123[2] <<<<<"; a null or zero BATCH leaves
            ' out the bracket.
            If ExpTableStru.REC = 1 Then
                If IsDBNull(ProSinMdl01.Rs7.Fields("BATCH").Value) OrElse ProSinMdl01.Rs7.Fields("BATCH").Value = 0 Then
                    ProSinMdl01.Rs4.Fields("OTL1").Value = ">>>>> ORDER[PEDIDO] NO. " & ExpTableStru.PINO2 & " <<<<<"
                Else
                    ProSinMdl01.Rs4.Fields("OTL1").Value = ">>>>> ORDER[PEDIDO] NO. " & ExpTableStru.PINO2 & "[" & ProSinMdl01.Rs7.Fields("BATCH").Value & "] <<<<<"
                End If
                ExpTableStru.REC = 2
            End If
            ProSinMdl01.Rs4.Update()

            ' Each unit price is rounded by Format before it is multiplied: OptDci4 keeps 4
            ' decimals, OptDci3 keeps 3, OptDci1 keeps 1 and any other choice keeps 2. For
            ' example, with 2 decimals a QUP of 1.23456 becomes 1.23, and times PSHQTY 10 it adds
            ' 12.3 to TAMT.
            If OptDci4.Checked = True Then
                TAMT = TAMT + (CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "####0.####")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                TAMTINV = TAMTINV + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "####0.####")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                TAMTCBC = TAMTCBC + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "####0.####")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                TAMTUDR = TAMTUDR + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "####0.####")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
            Else
                If OptDci3.Checked = True Then
                    TAMT = TAMT + (CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#####0.###")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                    TAMTINV = TAMTINV + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#####0.###")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                    TAMTCBC = TAMTCBC + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#####0.###")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                    TAMTUDR = TAMTUDR + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#####0.###")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                Else
                    If OptDci1.Checked = True Then
                        TAMT = TAMT + (CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "#######0.#")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                        TAMTINV = TAMTINV + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "#######0.#")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                        TAMTCBC = TAMTCBC + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "#######0.#")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                        TAMTUDR = TAMTUDR + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "#######0.#")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                    Else
                        TAMT = TAMT + (CDbl(Format(ProSinMdl01.Rs4.Fields("QUP").Value, "######0.##")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                        TAMTINV = TAMTINV + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPINV").Value, "######0.##")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                        TAMTCBC = TAMTCBC + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPCBC").Value, "######0.##")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                        TAMTUDR = TAMTUDR + (CDbl(Format(ProSinMdl01.Rs4.Fields("UPUDR").Value, "######0.##")) * ProSinMdl01.Rs4.Fields("PSHQTY").Value)
                    End If
                End If
            End If
        End If

Label91:
        ' Moves to the next Rs7 line until EOF. Only the lines of the current order are copied.
        ProSinMdl01.Rs7.MoveNext()
        GoTo Label70
Label92:

        ProSinMdl01.Rs10.MoveNext()
        ' REC is reset so the next order's first line also gets a header.
        ExpTableStru.REC = 1
        GoTo Labeldo1

LabelCloseAll:
        ' Only Rs7 and Rs10 are closed here; Rs4 is left open with RsOp4 still "Y".
        ProSinMdl01.Rs7.Close()
        ProSinMdl01.Conn7.Close()
        ProSinMdl01.RsOp7 = "N"
        ProSinMdl01.Rs10.Close()
        ProSinMdl01.Conn10.Close()
        ProSinMdl01.RsOp10 = "N"

    End Sub

End Class
