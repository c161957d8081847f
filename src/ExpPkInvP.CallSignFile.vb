' Opens TABLE1 of the sign picture database (the tutorial copy when TutorStatus is Y or X) as a
' server-side keyset recordset on the PICNAME index, then sets RsOp29 to Y to mark it open.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Sub CallSignFile()
        SignPictureFile()
        If TutorStatus = "Y" Or TutorStatus = "X" Then 'Call Tutorial
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        End If
        SqlString29 = "TABLE1"
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        ' The semicolon at the end of Mdb29 closes the Data Source part, so the password key that
        ' follows is read as a separate setting.
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"
    End Sub
End Class
