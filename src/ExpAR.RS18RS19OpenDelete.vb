' Opens two Jet database tables through ADODB as server-side, keyset, optimistically locked
' recordsets, and can empty each table by deleting its first row over and over. OpenRS18 or
' OpenRS19 must run before the matching delete routine, because RS18delete and RS19delete work on
' Rs18 and Rs19 and share the KeyDo and GG1 fields. A button click closes the connections and
' shows EXPALL.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each pass moves to the first row, deletes it, then requeries so the next pass sees only the
    ''' rows left; the loop stops once the recordset is both BOF and EOF.
    ''' </summary>
    Public Sub RS18delete()
        Rs18.Requery()
        Rs18.Index = "WATERNO"
        ' An empty table returns at once, leaving KeyDo and GG1 unchanged.
        If Rs18.BOF And Rs18.EOF Then Exit Sub
        GG1 = Rs18.RecordCount
        KeyDo = ""
        Do While KeyDo <> "N"
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MoveFirst()
            End If
            Rs18.Delete()
            Rs18.Update()
            If Rs18.BOF And Rs18.EOF Then
                KeyDo = "N"
            Else
                ' Requery resets the index, so WATERNO is set again before MoveFirst.
                Rs18.Requery()
                Rs18.Index = "WATERNO"
                If Rs18.BOF And Rs18.EOF Then
                    KeyDo = "N"
                Else
                    If Rs18.EOF And Rs18.BOF Then
                    Else
                        Rs18.MoveFirst()
                    End If
                    KeyDo = ""
                End If
            End If
        Loop
    End Sub
    Public Sub OpenRS18()
        AdoOdrAcntARBALL()
        ' Mdb18 ends with a semicolon, so the password key that follows it in the connection
        ' string stays a separate key.
        Mdb18 = OTemAcntDirARA & "AARBALL.MDB;"
        Conn18 = New Connection
        Rs18 = New Recordset
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = CursorLocationEnum.adUseServer
        Rs18.Index = "CODEPINO"
        SqlString18 = "TABLE1"
        ' adCmdTableDirect opens TABLE1 by name, which lets the Index property set above apply.
        Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"
    End Sub

    Private Sub CmdARBALL05_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL05.MouseClick
        ' Connections are closed before the form closes.
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Public Sub OpenRS19()
        AdoOdrAcntARCodeBAL()
        Mdb19 = OTemAcntDirARA & "AARCodeBAL.MDB;"
        Conn19 = New Connection
        Rs19 = New Recordset
        Conn19.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb19 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs19.CursorLocation = CursorLocationEnum.adUseServer
        Rs19.Index = "CODEPINO"
        SqlString19 = "TABLE1"
        Rs19.Open(SqlString19, Conn19, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp19 = "Y"
    End Sub
    ''' <summary>
    ''' Works like RS18delete, but on Rs19.
    ''' </summary>
    Public Sub RS19delete()
        Rs19.Requery()
        Rs19.Index = "WATERNO"
        If Rs19.BOF And Rs19.EOF Then Exit Sub
        GG1 = Rs19.RecordCount
        KeyDo = ""
        Do While KeyDo <> "N"
            If Rs19.EOF And Rs19.BOF Then
            Else
                Rs19.MoveFirst()
            End If
            Rs19.Delete()
            Rs19.Update()
            If Rs19.BOF And Rs19.EOF Then
                KeyDo = "N"
            Else
                Rs19.Requery()
                Rs19.Index = "WATERNO"
                If Rs19.BOF And Rs19.EOF Then
                    KeyDo = "N"
                Else
                    If Rs19.EOF And Rs19.BOF Then
                    Else
                        Rs19.MoveFirst()
                    End If
                    KeyDo = ""
                End If
            End If
        Loop
    End Sub
End Class
