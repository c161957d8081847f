' Opens password-protected Jet databases under ProdDir as server-side keyset recordsets, choosing
' tables by the shared Para value, and handles two print buttons. In "A000" mode, Conn1/Rs1 hold
' the A000 table and Conn4/Rs4 hold MAT1. In "CSDATA" mode, Conn2/Rs2 hold MATDES and Conn1/Rs1
' hold MAT1. The print handlers only set flags for other code to act on.
Imports ADODB
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form
    Public Sub CallA000()
        If Para = "A000" Then
            DbsName = ProdDir & "A000.MDB"
            AdoA000()
            '開啟 list LIB
            Mdb1 = ProdDir & "A000.MDB;"
            SqlString1 = "A000"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            ' The index is set before Open. It is used with the direct-table, server-cursor open
            ' below, so the recordset is ordered by NBR.
            Rs1.Index = "NBR"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            NowIndex = "原廠"
            IndexField = "NBR"
            CallPartName()
            MatTurn = 1
            AllMatList()

            Mdb4 = ProdDir & "MAT1.MDB;"
            SqlString4 = "MAT1"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.ActiveConnection = Conn4
            Rs4.CursorLocation = CursorLocationEnum.adUseServer
            Rs4.Index = "MATNBR"
            Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
        End If
        ' This is a separate If rather than ElseIf. Any Para other than "A000" or "CSDATA" opens
        ' nothing.
        If Para = "CSDATA" Then
            SelreliaMatDesBase()
            Mdb2 = ProdDir & "MATDES.MDB;"
            SqlString2 = "MATDES"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.ActiveConnection = Conn2
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "DESCODE"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            MatTurn = 1
            AllMatList()
            ' In this mode Rs1 holds MAT1 indexed by MATNBR, not A000, so code reading Rs1 gets
            ' different tables depending on Para.
            Mdb1 = ProdDir & "MAT1.MDB;"
            SqlString1 = "MAT1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "MATNBR"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        End If
    End Sub
    Private Sub CmdPrt_Click(
            sender As Object, e As System.Windows.Forms.MouseEventArgs
            )
        If Para = "A000" Then
            FSTPRT = "Y"
        End If
        ' In CSDATA mode the item list is shown before the print flag is raised.
        If Para = "CSDATA" Then
            BeginShow = "Y"
            MatListItemShow()
            FSTPRT = "Y"
        End If
    End Sub
    ''' <summary>
    ''' Unlike CmdPrt, this handler only raises FSTPRT in either mode and refreshes nothing.
    ''' </summary>
    Private Sub CmdPrtA_Click(
            sender As Object, e As System.Windows.Forms.MouseEventArgs
          )
        If Para = "A000" Then
            FSTPRT = "Y"
        End If
        If Para = "CSDATA" Then
            FSTPRT = "Y"
        End If
    End Sub
End Class
