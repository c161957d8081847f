' Runs SignPictureFile, then opens TABLE1 of a password-protected Jet signature database, picked
' by TutorStatus, as an editable recordset ordered by PICNAME.
Imports System.Data.OleDb
Imports ADODB
Imports PELNEREX.ProSinMdl01
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form


    Public Sub CallSignFile()
        Call SignPictureFile()

        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' The trailing semicolon ends Data Source, because the password clause is appended
            ' straight after it.
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"

        End If

        SqlString29 = "TABLE1"
        Conn29 = New Connection
        Rs29 = New Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 &
                    "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = CursorLocationEnum.adUseServer
        ' ADO supports Index only with a server cursor and table-direct open.
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"

    End Sub


End Class
