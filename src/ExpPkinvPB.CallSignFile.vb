' Runs SignPictureFile, then opens a password-protected Jet database chosen by TutorStatus and
' opens TABLE1 as an updatable recordset ordered by the PICNAME index, setting RsOp29 to "Y" once
' open.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Sub CallSignFile()
        SignPictureFile()
        ' TutorStatus "Y" or "X" selects SIGNFILE2.MDB; any other value, including empty, selects
        ' SIGNFILE.MDB.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        End If
        SqlString29 = "TABLE1"
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' An ADO index on a recordset needs the server-side cursor and table-direct open used
        ' here.
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"
    End Sub
End Class
