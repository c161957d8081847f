' Opens two Jet databases, AARBALL.MDB and AARCodeBAL.MDB, through ADODB and can empty the TABLE1
' table of each one row by row. The open routines set RsOp38 and RsOp39 to "Y". Each delete
' routine expects its recordset to be open already. A button click closes the connections, closes
' this form and shows EXPALL.
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Sub Rs38delete()
        Rs38.Requery()
        Rs38.Index = "WATERNO"
        ' An empty table ends the routine at once; otherwise GG1 keeps the row count from before
        ' any delete.
        If Rs38.BOF = True And Rs38.EOF = True Then Exit Sub
        GG1 = Rs38.RecordCount
        KeyDo = ""
        ' Each pass deletes the first row in WATERNO order and then requeries. KeyDo becomes "N"
        ' once BOF and EOF are both true, so three rows take three passes.
        Do While KeyDo <> "N"
            If Rs38.EOF = True And Rs38.BOF = True Then
            Else
                Rs38.MoveFirst()
            End If
            Rs38.Delete(ADODB.AffectEnum.adAffectCurrent)
            Rs38.Update()
            If Rs38.BOF = True And Rs38.EOF = True Then
                KeyDo = "N"
            Else
                ' Requery refreshes the keyset after the delete, and the index is set again so
                ' MoveFirst reaches the lowest WATERNO row.
                Rs38.Requery()
                Rs38.Index = "WATERNO"
                If Rs38.BOF = True And Rs38.EOF = True Then
                    KeyDo = "N"
                Else
                    If Rs38.EOF = True And Rs38.BOF = True Then
                    Else
                        Rs38.MoveFirst()
                    End If
                    KeyDo = ""
                End If
            End If
        Loop
    End Sub
    Sub OpenRs38()
        APMOD.AdoOdrAcntAPBALL()
        Mdb38 = OTemAcntDirARA & "AARBALL.MDB;"
        Conn38 = New ADODB.ConnectionClass
        Rs38 = New ADODB.RecordsetClass
        ' Mdb38 already ends with ";", so the path and the password property stay separate in the
        ' connection string.
        Conn38.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb38 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs38.CursorLocation = CursorLocationEnum.adUseServer
        Rs38.Index = "CODEPINO"
        SqlString38 = "TABLE1"
        ' Index is only honoured with a server-side cursor opened with adCmdTableDirect, which is
        ' why CursorLocation and Index are set before Open.
        Rs38.Open(SqlString38, Conn38, (CursorTypeEnum.adOpenKeyset), (LockTypeEnum.adLockOptimistic), CommandTypeEnum.adCmdTableDirect)
        RsOp38 = "Y"
    End Sub

    Private Sub CmdARBALL05_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdARBALL05.MouseClick
        ' Connections are closed before this form closes and EXPALL is shown.
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
    Sub OpenRS39()
        APMOD.AdoOdrAcntAPCodeBAL()
        APMOD.AdoOdrAcntAPCodeBAL()
        Mdb39 = OTemAcntDirARA & "AARCodeBAL.MDB;"
        Conn39 = New ADODB.ConnectionClass
        Rs39 = New ADODB.RecordsetClass
        Conn39.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb39 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs39.CursorLocation = CursorLocationEnum.adUseServer
        Rs39.Index = "CODEPINO"
        SqlString39 = "TABLE1"
        Rs39.Open(SqlString39, Conn39, (CursorTypeEnum.adOpenKeyset), (LockTypeEnum.adLockOptimistic), CommandTypeEnum.adCmdTableDirect)
        RsOp39 = "Y"
    End Sub
    ''' <summary>
    ''' Same loop as Rs38delete, applied to Rs39.
    ''' </summary>
    Sub Rs39delete()
        Rs39.Requery()
        Rs39.Index = "WATERNO"
        If Rs39.BOF = True And Rs39.EOF = True Then Exit Sub
        GG1 = Rs39.RecordCount
        KeyDo = ""
        Do While KeyDo <> "N"
            If Rs39.EOF = True And Rs39.BOF = True Then
            Else
                Rs39.MoveFirst()
            End If
            Rs39.Delete(ADODB.AffectEnum.adAffectCurrent)
            Rs39.Update()
            If Rs39.BOF = True And Rs39.EOF = True Then
                KeyDo = "N"
            Else
                Rs39.Requery()
                Rs39.Index = "WATERNO"
                If Rs39.BOF = True And Rs39.EOF = True Then
                    KeyDo = "N"
                Else
                    If Rs39.EOF = True And Rs39.BOF = True Then
                    Else
                        Rs39.MoveFirst()
                    End If
                    KeyDo = ""
                End If
            End If
        Loop
    End Sub
End Class
