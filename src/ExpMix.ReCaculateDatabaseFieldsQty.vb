' Writes settings into the first row of the DISTLIST table of a Jet database opened through ADODB
' with a password. One handler stores a tax rate typed on the form. The other opens five further
' Jet databases in turn, counts the columns of one table in each, and writes each count into its
' own DISTLIST column. Both reuse the shared Conn, Rs, Mdb and PSWD variables, open their
' connection first, and close the form and show EXPALL only at the end.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.DirectoryServices
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Public Sub TEXTX()
    End Sub
    ''' <summary>
    ''' Saves Text20 both as TaxRate in DISTLIST's first row and in Mtax, then returns to EXPALL.
    ''' </summary>
    Private Sub CmdSave_Click(sender As System.Object, e As System.EventArgs) Handles CmdSave.Click
        Conn = New ADODB.Connection
        Rs = New ADODB.Recordset
        ' The trailing semicolon in Mdb ends the Data Source value, so appending "Jet
        ' OLEDB:Database Password=" forms a separate property in the connection string.
        Mdb = "C:\TOPEXP\DISTSIN.MDB;"


        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString = "DISTLIST"
        Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Only the first DISTLIST record is read or written, and ADO's MoveFirst raises an error
        ' when the table has no rows.
        Rs.MoveFirst()
        ' Non-numeric text leaves both TaxRate and Mtax unchanged, and the form stays open with
        ' that text, so nothing is reported as changed.
        If IsNumeric(Text20.Text) Then
            Rs.Fields("TaxRate").Value = CDbl(Text20.Text)
            Rs.Update()
            Mtax = CDbl(Text20.Text)
        End If
        Rs.Close()
        Conn.Close()
        Rs = Nothing
        Conn = Nothing

        ' Checked again after the connection is closed, so the message and the switch of forms
        ' happen only once the database has been released.
        If IsNumeric(Text20.Text) Then
            MsgBox("系統的稅率已經改成 " & Text20.Text & " 了 !!!!")
            Me.Close()
            EXPALL.Show()
        End If

    End Sub
    ''' <summary>
    ''' Each count is written with its own Update, so counts already stored stay saved if a later
    ''' database fails to open.
    ''' </summary>
    Public Sub ReCaculateDatabaseFieldsQty()
        Me.Text = "CHANGING STRUCTURE OF DATABASE !!!! "
        Conn = New ADODB.Connection
        Rs = New ADODB.Recordset
        Mdb = "C:\TOPEXP\DISTSIN.MDB;"

        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString = "DISTLIST"
        Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        Rs.MoveFirst()
        ' The PI, QT and PK counts come from fixed sample files, so the PI path here becomes
        ' OPIDIR followed by TEST001.MDB, and ExpTableStru's routine is called before that path is
        ' built and opened.
        ExpTableStru.PINO = "TEST001"
        ExpTableStru.AdoPiFile()
        Mdb1 = OPIDIR & ExpTableStru.PINO & ".MDB;"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        'Open the PI with MDB with table field number counting
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "TABLE1"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp1 is "Y" only while Rs1 is open and goes back to "N" right after the connection
        ' closes.
        RsOp1 = "Y"
        ' Fields.Count is the number of columns, not rows, so a TABLE1 with 40 columns stores 40
        ' in PISZ.
        MPIZ = Rs1.Fields.Count
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs.Fields("PISZ").Value = MPIZ
        Rs.Update()
        'QUCT
        ExpTableStru.PINO = "TEST001"
        ExpTableStru.AdoQtFile()
        Mdb1 = OQtDir & ExpTableStru.PINO & ".MDB;"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")

        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "TABLE1"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        MQTZ = Rs1.Fields.Count
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs.Fields("QTSZ").Value = MQTZ
        Rs.Update()

        ' The PK file is named from PKNO rather than PINO, with its own fixed value.
        ExpTableStru.PKNO = "1TEST001"

        ExpTableStru.AdoPkFile()
        Mdb1 = OPKDIR & ExpTableStru.PKNO & ".MDB;"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "TABLE1"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        MPKZ = Rs1.Fields.Count
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs.Fields("PKSZ").Value = MPKZ
        Rs.Update()
        ' The two record databases have fixed names under OperDir, and each table has the same
        ' name as its database.
        ExpTableStru.AdoPiRcFile()
        Mdb1 = OperDir & "PIRECORD.MDB;"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "PIRECORD"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        MPIRC = Rs1.Fields.Count
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs.Fields("PIRC").Value = MPIRC
        Rs.Update()
        ExpTableStru.AdoQtrcFile()
        Mdb1 = OperDir & "QTRECORD.MDB;"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "QTRECORD"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        MQTRC = Rs1.Fields.Count
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs.Fields("QTRC").Value = MQTRC
        Rs.Update()
        'Ok
        Rs.Close()
        Conn.Close()
        MsgBox("FINISHED !!!!")
        ' As in CmdSave_Click, this form closes before EXPALL is shown.
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
