' Opens the ADODB recordsets this form works with: AUTODATA in ALLGROUP.MDB, FCTYLIST, and TABLE1
' of the databases named by MCSTM, MCNTY and MFA. Each routine picks its path from GoVer. For any
' value other than LOCAL or AZURE it builds its own password-protected Jet 4.0 connection.
' Otherwise it sets TempMdb and TempsqlStr, calls CheckDbConnecting and opens on the shared
' TempConn. Results land in form-wide fields (RsAuto, Rs5 to Rs8) that other routines read, and
' OpenAllMdb and OpenFalist set a "Y" flag so that later calls keep the recordset already open.
Imports Microsoft.Win32
Imports ADODB
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.PowerPacks
Imports PELNEREX.FileIO
Imports PELNEREX.ExpTableStru
Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ControlHide runs before AllDataItemShow, so the full item view is what remains visible after
    ''' the click.
    ''' </summary>
    Private Sub CmdHiLowRtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHiLowRtn.Click
        ControlHide()
        AllDataItemShow()

    End Sub

    Sub OpenAllMdb()
        ' Once AUTODATA is open, repeat calls do nothing. The flag becomes "Y" only after Open
        ' returns, so an open that throws leaves it unset and the next call tries again.
        If RsOpAuto <> "Y" Then
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoAllFile()
                ConnAuto = New ADODB.Connection
                RsAuto = New ADODB.Recordset
                ' The trailing semicolon closes the Data Source entry, so the string below becomes
                ' "Data Source=<OperDir>ALLGROUP.MDB;Jet OLEDB:Database Password=<PSWD>;".
                MdbAuto = OperDir & "ALLGROUP.MDB;"
                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                ' Index is assigned before Open. With a server-side cursor and option 512
                ' (adCmdTableDirect) the table is opened directly by name, which is what allows
                ' the recordset to use the NBR index.
                RsAuto.Index = "NBR"
                SqlAuto = "AUTODATA"
                RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOpAuto = "Y"
            Else
                AdoAllFile()
                TempMdb = OperDir & "ALLGROUP.MDB"
                TempsqlStr = "AUTODATA"
                ' TempMdb and TempsqlStr must be assigned before this call. The recordset below
                ' opens on TempConn rather than on a connection owned by this routine.
                CheckDbConnecting()
                RsAuto = New ADODB.Recordset
                RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                RsAuto.Index = "NBR"
                RsAuto.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOpAuto = "Y"
            End If
            ' Set on both paths, but only in the call that actually opens the recordset.
            NowIndex = "原廠"
            IndexField = "NBR"
        End If
    End Sub

    Sub OpenCstmMdb()
        ' No open flag is checked here, so each call builds a new Rs6 (and, on this branch, a new
        ' Conn6) in place of the previous objects.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoCstmFile()
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            ' The file name comes from MCSTM; for example, MCSTM "A01" gives "<OCstmDir>A01.MDB;".
            Mdb6 = OCstmDir & MCSTM & ".MDB;"
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = CursorLocationEnum.adUseServer
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        Else
            TempMdb = OCstmDir & MCSTM & ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            Rs6 = New ADODB.Recordset
            Rs6.CursorLocation = CursorLocationEnum.adUseServer
            Rs6.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        End If
    End Sub

    Sub OpenCntyMdb()
        ' Follows the same two-path pattern as OpenCstmMdb, using MCNTY under OCntyDir and storing
        ' the results in Conn7 and Rs7.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoCntyFile()
            Conn7 = New ADODB.Connection
            Rs7 = New ADODB.Recordset
            Mdb7 = OCntyDir & MCNTY & ".MDB;"
            Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs7.CursorLocation = CursorLocationEnum.adUseServer
            SqlString7 = "TABLE1"
            Rs7.Open(SqlString7, Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        Else
            TempMdb = OCntyDir & MCNTY & ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            Rs7 = New ADODB.Recordset
            Rs7.CursorLocation = CursorLocationEnum.adUseServer
            Rs7.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        End If
    End Sub

    Sub OpenFalist()
        ' RsOp5 guards FCTYLIST the same way RsOpAuto guards AUTODATA.
        If RsOp5 <> "Y" Then
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoFaList()
                Conn5 = New ADODB.Connection
                Rs5 = New ADODB.Recordset
                Mdb5 = OFctyDir & "FCTYLIST.MDB;"
                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs5.CursorLocation = CursorLocationEnum.adUseServer
                SqlString5 = "FCTYLIST"
                Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp5 = "Y"
            Else
                TempMdb = OFctyDir & "FCTYLIST.MDB"
                TempsqlStr = "FCTYLIST"
                CheckDbConnecting()
                Rs5 = New ADODB.Recordset
                Rs5.CursorLocation = CursorLocationEnum.adUseServer
                Rs5.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp5 = "Y"
            End If
        End If
    End Sub

    Sub ConnFctyTbl()
        ' Opens TABLE1 of the database named by MFA under OFctyDir. Like OpenCstmMdb, it checks no
        ' flag before opening.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFctyFile()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = OFctyDir & MFA & ".MDB;"
            SqlString8 = "TABLE1"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
            RsOp8 = "Y"
        Else
            ' The caption shows MFA after a fixed label while the shared-connection path opens the
            ' file.
            Me.Text = "開工廠擋 !!!!!!  " & MFA
            TempMdb = OFctyDir & MFA & ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            Rs8 = New ADODB.Recordset
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        End If
    End Sub

End Class
