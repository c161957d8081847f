' Opens the password-protected Jet signature database chosen by tutor status and leaves a keyset
' recordset on TABLE1, ordered by the PICNAME index, with RsOp29 set to "Y".
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form
    Public Sub CallSignFile()

        SignPictureFile()

        ' Status "Y" or "X" selects SIGNFILE2; any other value, including empty, selects SIGNFILE.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        End If
        SqlString29 = "TABLE1"

        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset

        ' Mdb29 ends with a semicolon, which separates the data source from the password setting.
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")

        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        ' The index is set before Open because it takes effect only with a server cursor and
        ' direct table access.
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        RsOp29 = "Y"
    End Sub
End Class
