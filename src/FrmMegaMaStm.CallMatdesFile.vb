' Opens password-protected Jet (.MDB) tables for the form, choosing the set by the mode string
' Para, and sends the two print buttons to on-screen or printer routines by the same mode. Every
' table opens the same way: call the helper named for that database, store the path and table name
' in numbered shared fields, open the connection, then open a server-side keyset recordset
' directly on the table with an index chosen. After each open, the matching RsOp flag is set to
' "Y". The numbered Conn, Rs, Mdb and RsOp fields are shared across the class, so one mode can
' reuse a slot that another mode also fills.
Imports System.Data.OleDb
Imports ADODB
Imports System.Drawing.Printing
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MODR supplies the database file name that CallNoMrpEachMaodr opens. FSTPRT and BeginShow are
    ''' set to "Y" just before the print and show routines run. FSTPRT has no type suffix, so it is
    ''' declared as Object.
    ''' </summary>
    Dim MODR$, FSTPRT, BeginShow$
#Region "找系統檔案(與正常排成不同)"
    ''' <summary>
    ''' Each Para test is a separate If, so the sets are chosen only by Para's value. MATDES fills
    ''' slot 1, the MATLIST group fills slots 1, 2, 3, 6, 8, 12 and 22, and OPENMODE fills slots 1
    ''' and 2.
    ''' </summary>
    Public Sub CallMatdesFile()
        If Para = "MATDES" Then
            Call SelreliaMatDesBase()
            Mdb1 = ProdDir & "MATDES.MDB;"
            SqlString1 = "MATDES"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            ' Mdb1 already ends in ";", so the password clause joins cleanly, for example
            ' "...MATDES.MDB;Jet OLEDB:Database Password=...".
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            ' In ADO, Index only takes effect with a server-side cursor and a table opened with
            ' adCmdTableDirect, which is how the Open below is called.
            Rs1.Index = "DESCODE"
            With Rs1
                .Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp1 = "Y"
        End If
        '這邊要把物料基本資料MAT1與MAT2都搬進來
        If Para = "MATLIST" Or Para = "SFLPQSET" Or Para = "CHKMASTK" Or Para = "MASTKP" _
        Or Para = "LPHQCHK" Or Para = "STKSCRAP" Or Para = "REALSTK" Then
            ' In these modes MATDES goes into slot 2 instead of slot 1, because slot 1 is taken by
            ' MAT1 further down.
            Call SelreliaMatDesBase()
            Mdb2 = ProdDir & "MATDES.MDB;"
            SqlString2 = "MATDES"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.ActiveConnection = Conn2
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "DESCODE"
            With Rs2
                .Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp2 = "Y"

            ' AllMatList runs twice: once with MatTurn 1 before MAT1 opens, and once with MatTurn
            ' 2 before MAT2 opens.
            MatTurn = 1
            Call AllMatList() '呼叫所有物料基本檔
            Mdb1 = ProdDir & "MAT1.MDB;"
            SqlString1 = "MAT1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            ' MAT1 is ordered by MATGMKNO here, while OPENMODE opens the same table ordered by
            ' MATNBR.
            Rs1.Index = "MATGMKNO"
            With Rs1
                .Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp1 = "Y"

            MatTurn = 2
            Call AllMatList() '呼叫所有物料基本檔
            Mdb3 = ProdDir & "MAT2.MDB;"
            SqlString3 = "MAT2"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = CursorLocationEnum.adUseServer
            Rs3.Index = "MATNBR"
            With Rs3
                .Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp3 = "Y"
            Call MrpRcrdFile() '呼叫MRPRCRD.MDB
            Mdb12 = ProdDir & "MRPRCRD.MDB;"
            SqlString12 = "TABLE1"
            Conn12 = New ADODB.Connection
            Rs12 = New ADODB.Recordset
            Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs12.CursorLocation = CursorLocationEnum.adUseServer
            Rs12.Index = "MRPCLOSE"
            With Rs12
                .Open(SqlString12, Conn12, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp12 = "Y"

            ' TODES is set to "NOMRP" before AdoMaodRcrd runs. This order file is read from StkDir
            ' rather than ProdDir.
            TODES = "NOMRP"
            Call AdoMaodRcrd()
            Mdb22 = StkDir & "PMAODRCD.MDB;"
            SqlString22 = "TABLE1"
            Conn22 = New ADODB.Connection
            Rs22 = New ADODB.Recordset
            Conn22.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb22 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs22.CursorLocation = CursorLocationEnum.adUseServer
            Rs22.Index = "MAODNBR"
            With Rs22
                .Open(SqlString22, Conn22, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp22 = "Y"

            Call AdoChinaPartsFaList() '呼叫中國零件廠商檔
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            ' The parts-supplier table comes from LmfaDir.
            Mdb8 = LmfaDir & "CHPARTFA.MDB;"
            SqlString8 = "TABLE1"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            With Rs8
                .Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp8 = "Y"
            '--------------------
            Call SelreliaOpenRight()
            ' ALEXOPEN lives in OAlldtaDir. It is read only to set FelProOpen and is closed again
            ' before this block ends. It is the only table here opened without an index.
            Mdb6 = OAlldtaDir & "ALEXOPEN.MDB;"
            SqlString6 = "TABLE1"
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = CursorLocationEnum.adUseServer
            With Rs6
                .Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp6 = "Y"
            ' If the table is empty, one row is created with every field defaulted so that
            ' FELPRONBR can always be read below.
            If Rs6.RecordCount = 0 Then
                Rs6.AddNew()
                For cnt As Integer = 0 To Rs6.Fields.Count - 1
                    ' Type 202 is adVarWChar, a text field, so it gets an empty string. Every
                    ' other field type gets 0.
                    If Rs6.Fields(cnt).Type = 202 Then
                        Rs6.Fields(cnt).Value = ""
                    Else
                        Rs6.Fields(cnt).Value = 0
                    End If
                Next
                Rs6.Update()
                ' Right after seeding, FELPRONBR is empty, so an empty table always leads to
                ' FelProOpen = "Y".
                If Trim(Rs6.Fields("FELPRONBR").Value) = "" Then
                    FelProOpen = "Y"
                Else
                    FelProOpen = "N"
                End If
            Else
                ' When rows already exist, only the first record decides FelProOpen: blank
                ' FELPRONBR gives "Y", anything else gives "N".
                Rs6.MoveFirst()
                If Trim(Rs6.Fields("FELPRONBR").Value) = "" Then
                    FelProOpen = "Y"
                Else
                    FelProOpen = "N"
                End If
            End If
            Rs6.Close()
            Conn6.Close()
            ' RsOp6 goes back to "N" because, unlike the other slots, this table does not stay
            ' open.
            RsOp6 = "N"
        End If
        ' OPENMODE opens only MAT1, by MATNBR, and the project master WOODA000, by PRONBR. It then
        ' sets BeginShow to "Y".
        If Para = "OPENMODE" Then
            MatTurn = 1
            Call AllMatList() '呼叫所有物料基本檔
            Mdb1 = ProdDir & "MAT1.MDB;"
            SqlString1 = "MAT1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "MATNBR"
            With Rs1
                .Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp1 = "Y"

            Call SelreliaWoodModelA000() '呼叫專案主檔
            Mdb2 = ProdDir & "WOODA000.MDB;"
            SqlString2 = "WOODA000"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.ActiveConnection = Conn2
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PRONBR"
            With Rs2
                .Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp2 = "Y"
            BeginShow = "Y"
        End If
    End Sub
    Public Sub CallAllDateLogFile()
        ' TODES is set to "REAL" before AllDateLogFile runs. After that, REALDATELOG is opened in
        ' slot 24 and ordered by HAPPENDATE.
        TODES = "REAL"
        Call AllDateLogFile()
        Mdb24 = ProdDir & "REALDATELOG.MDB;"
        SqlString24 = "TABLE1"
        Conn24 = New ADODB.Connection
        Rs24 = New ADODB.Recordset
        Conn24.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb24 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs24.CursorLocation = CursorLocationEnum.adUseServer
        Rs24.Index = "HAPPENDATE"
        With Rs24
            .Open(SqlString24, Conn24, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        End With
        RsOp24 = "Y"
    End Sub
    Public Sub CallNoMrpEachMaodr()
        ' The file name is built from MODR, so MODR must be set before this is called. For
        ' example, MODR "A1" opens MatStkOdrDir & "A1.MDB". The table is ordered by ITMREC.
        Mdb13 = MatStkOdrDir & MODR & ".MDB;"
        SqlString13 = "TABLE1"
        Conn13 = New ADODB.Connection
        Rs13 = New ADODB.Recordset
        Conn13.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb13 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs13.CursorLocation = CursorLocationEnum.adUseServer
        Rs13.Index = "ITMREC"
        With Rs13
            .Open(SqlString13, Conn13, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        End With
        RsOp13 = "Y"
    End Sub
    ''' <summary>
    ''' This handler prints on the printer. OptKind0 shows items on screen with BeginShow = "Y", and
    ''' OptKind1 prints with FSTPRT = "Y". Each option is tested on its own, so each checked option
    ''' runs its routine.
    ''' </summary>
    Private Sub CmdPrt_Click()
        If Para = "MATDES" Then '書印出的種類
            If OptKind0.Checked = True Then
                BeginShow = "Y"
                MatDesItemShow()
            End If
            If OptKind1.Checked = True Then
                FSTPRT = "Y"
                Call MatDesPrint()
            End If
        End If
        If Para = "MATLIST" Then '書印出的種類
            If OptKind0.Checked = True Then
                BeginShow = "Y"
                MatListItemShow()
            End If
            If OptKind1.Checked = True Then
                FSTPRT = "Y"
                Call MatListPrint()
            End If
        End If
        ' MASTKP has no option test: it always goes to the printer routine.
        If Para = "MASTKP" Then
            '---------------用印表機印-------------------
            FSTPRT = "Y"
            Call MatStkListP()
        End If
    End Sub

    ''' <summary>
    ''' This handler uses the preview path: MATDES and MATLIST call their "A" routines with FSTPRT =
    ''' "Y".
    ''' </summary>
    Private Sub CmdPrtA_Click()
        If Para = "MATDES" Then '書印出的種類
            '---------------不呼叫印表機當預視窗來印-------------------
            FSTPRT = "Y"
            Call MatDesPrintA()
        End If
        If Para = "MATLIST" Then '書印出的種類
            '---------------不呼叫印表機當預視窗來印-------------------
            FSTPRT = "Y"
            Call MatListPrintA()
        End If
        If Para = "CHKMASTK" Then
            '---------------不呼叫印表機當預視窗來印-------------------
            FSTPRT = "Y"
        End If
    End Sub

#End Region
End Class
