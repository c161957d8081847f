' Positions the shared recordset Rs2 on a packing or invoice record and leaves it open, so later
' code in the class can read or edit the current row. ChoosePkg1stOLD opens the PIRECORD table in
' PKMORE.MDB and seeks the row keyed by the trimmed PINO plus PKTRN. If that row is missing, it
' copies the PINO row from PIRECORD.MDB into PKMORE, stamps it with PKTRN and seeks again. If the
' row exists, it replaces its nulls with defaults. ChooseInvo1stOLD opens PIRECORD.MDB and seeks
' by PINO alone.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Public Sub ChoosePkg1stOLD()
        ExpBrarorexA.PkMoreFile()
        Mdb2 = PkDir & "PKMORE.MDB;"
        Conn2 = CreateObject("ADODB.Connection")
        Rs2 = CreateObject("ADODB.Recordset")
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
             & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The PINUMBER index here has two key parts, so the Seek below passes an array of PINO and
        ' PKTRN.
        Rs2.Index = "PINUMBER"
        SqlString2 = "PIRECORD"
        ' The adCmdTableDirect option with a server-side cursor is what allows the Index and Seek
        ' calls on this recordset.
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
        ' EOF after the seek means PKMORE has no row for this PINO and batch yet.
        If Rs2.EOF Then
            AdoPiRcFile()
            Mdb9 = OperDir & "PIRECORD.MDB;"
            Conn9 = CreateObject("ADODB.Connection")
            Rs9 = CreateObject("ADODB.Recordset")
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                 & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString9 = "PIRECORD"
            Rs9.Index = "PINUMBER"
            Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp9 = "Y"
            ' Here the index takes one key, PINO alone.
            Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs9.EOF Then
                Rs2.AddNew()
                ' Every field of the new row first gets a default: an empty string for type 202 (a
                ' Unicode string) and 0 for all other types.
                For X = 0 To Rs2.Fields.Count - 1
                    If Rs2.Fields(X).Type = 202 Then
                        Rs2.Fields(X).Value = ""
                    Else
                        Rs2.Fields(X).Value = 0
                    End If
                Next X
                For Y = 0 To Rs9.Fields.Count - 1
                    ' Values are copied by column position, and only when both tables name the
                    ' column alike; nulls become the same defaults.
                    If Rs9.Fields(Y).Name = Rs2.Fields(Y).Name Then
                        If IsDBNull(Rs9.Fields(Y).Value) Then
                            If Rs2.Fields(Y).Type = 202 Then
                                Rs2.Fields(Y).Value = ""
                            Else
                                Rs2.Fields(Y).Value = 0
                            End If
                        Else
                            Rs2.Fields(Y).Value = Rs9.Fields(Y).Value
                        End If
                    Else
                        If Rs2.Fields(Y).Type = 202 Then
                            Rs2.Fields(Y).Value = ""
                        Else
                            Rs2.Fields(Y).Value = 0
                        End If
                    End If
                Next Y
                ' Writing PKTRN into BATCH makes the new row match the two-part key, so the seek
                ' below finds it.
                Rs2.Fields("BATCH").Value = PKTRN
                Rs2.Update()
                Rs9.Close()
                Conn9.Close()
                RsOp9 = "N"
                ' Requery then a fresh Seek leave Rs2 on the row just added.
                Rs2.Requery()
                Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
            Else
                ' If the source invoice row is also missing, the user gets a message and End stops
                ' the whole application.
                MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                End
            End If
        Else
            ' For an existing row, nulls are replaced in place and saved, so callers can read its
            ' fields without null checks.
            For AX = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(AX).Value) Then
                    If Rs2.Fields(AX).Type = 202 Then
                        Rs2.Fields(AX).Value = ""
                    Else
                        Rs2.Fields(AX).Value = 0
                    End If
                End If
            Next AX
            Rs2.Update()
        End If
    End Sub

    Public Sub ChooseInvo1stOLD()
        AdoPiRcFile()
        Mdb2 = OperDir & "PIRECORD.MDB;"
        Conn2 = CreateObject("ADODB.Connection")
        Rs2 = CreateObject("ADODB.Recordset")
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
             & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString2 = "PIRECORD"
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
    End Sub

    Sub CmbChoosePkg()

    End Sub

    Sub CmbChooseInvo()

    End Sub

End Class
