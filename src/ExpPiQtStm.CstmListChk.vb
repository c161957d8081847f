' Looks up the customer whose name is typed in Text31 and copies that customer's record onto the
' form and into the SIMK1–SIMK10 variables. Any null field in the found record is first written
' back to the table as an empty string or zero. If the record supplies a non-blank Text36, that
' value is then looked up in the exchange table to fill both rate boxes. That exchange recordset
' (Rs100) stays open across calls, tracked by RsOp100$, while Rs and Conn are closed before the
' method returns.
Imports ADODB
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Sub CstmListChk()
        Dim I As Integer
        ExpTableStru.AdoCstmList()
        ' There are two ways to connect. For LOCAL and AZURE the method reuses TempConn. Any other
        ' GoVer$ gets its own password-protected Jet connection, which the matching branch further
        ' down closes again.
        If GoVer$ <> "LOCAL" And GoVer$ <> "AZURE" Then
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb$ = OCstmDir$ + "CSTMLIST.MDB;"
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb$ & " Jet OLEDB:Database Password=" & PSWD$ & ";")
            Rs.CursorLocation = CursorLocationEnum.adUseClient
            SqlString$ = "CSTMLIST"
            ' The option 512 is adCmdTableDirect. It opens the whole table, which the Index and
            ' Seek calls below need.
            Rs.Open(SqlString$, Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        Else
            TempMdb$ = OCstmDir$ + "CSTMLIST.MDB"
            TempsqlStr$ = "CSTMLIST"
            ' TempMdb$ and TempsqlStr$ are set before CheckDbConnecting runs, and TempConn is then
            ' used to open Rs.
            Call CheckDbConnecting()
            Rs = New ADODB.Recordset
            Rs.CursorLocation = CursorLocationEnum.adUseClient
            Rs.Open(TempsqlStr$, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        End If
        Rs.Requery()
        Rs.Index = "SNME"
        ' Seek finds the first row on the SNME index whose key equals the trimmed name. If no row
        ' matches, Rs ends at EOF and the Else branch runs.
        Rs.Seek(Trim$(Me.Text31.Text), SeekEnum.adSeekFirstEQ)
        If Not Rs.EOF Then
            ' Each null field is replaced and saved straight away. Type 202 (adVarWChar) gets ""
            ' and any other type gets 0, so a null numeric field such as FRT is stored as 0 and
            ' Text39 then shows "0".
            For I = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(I).Value) Then
                    If Rs.Fields(I).Type = 202 Then
                        Rs.Fields(I).Value = ""
                    Else
                        Rs.Fields(I).Value = 0
                    End If
                    Rs.Update()
                End If
            Next
            Me.Text32.Text = Rs.Fields("CNTY").Value
            Me.Text34.Text = Rs.Fields("TERM").Value
            Me.Text39.Text = Rs.Fields("FRT").Value
            Me.Text321.Text = Rs.Fields("SHMK1").Value
            Me.Text322.Text = Rs.Fields("SHMK2").Value
            Me.Text323.Text = Rs.Fields("SHMK3").Value
            Me.Text324.Text = Rs.Fields("SHMK4").Value
            Me.Text325.Text = Rs.Fields("SHMK5").Value
            Me.Text326.Text = Rs.Fields("SHMK6").Value
            Me.Text327.Text = Rs.Fields("SHMK7").Value
            Me.Text328.Text = Rs.Fields("SHMK8").Value
            Me.Text329.Text = Rs.Fields("SHMK9").Value
            Me.Text330.Text = Rs.Fields("SHMK10").Value
            ' Name and address halves are joined with no separator between them.
            Me.Text316.Text = Rs.Fields("NAMEA").Value & Rs.Fields("NAMEB").Value
            Me.Text317.Text = Rs.Fields("ADDA").Value & Rs.Fields("ADDB").Value
            Me.Text318.Text = Rs.Fields("ADDC").Value & Rs.Fields("ADDD").Value
            Me.Text36.Text = Rs.Fields("QDLR").Value
            Me.Text319.Text = Rs.Fields("CFTCBM").Value
            SIMK1 = Rs.Fields("SDMK1").Value
            SIMK2 = Rs.Fields("SDMK2").Value
            SIMK3 = Rs.Fields("SDMK3").Value
            SIMK4 = Rs.Fields("SDMK4").Value
            SIMK5 = Rs.Fields("SDMK5").Value
            SIMK6 = Rs.Fields("SDMK6").Value
            SIMK7 = Rs.Fields("SDMK7").Value
            SIMK8 = Rs.Fields("SDMK8").Value
            SIMK9 = Rs.Fields("SDMK9").Value
            SIMK10 = Rs.Fields("SDMK10").Value
            If Not IsDBNull(Rs.Fields("TERM1").Value) Then Me.Text332.Text = Rs.Fields("TERM1").Value Else Me.Text332.Text = ""
            If Not IsDBNull(Rs.Fields("TERM2").Value) Then Me.Text333.Text = Rs.Fields("TERM2").Value Else Me.Text333.Text = ""
            If Not IsDBNull(Rs.Fields("TERM3").Value) Then Me.Text334.Text = Rs.Fields("TERM3").Value Else Me.Text334.Text = ""
        Else
            ' When no customer matches, only the shipping marks, SIMK values and TERM1–TERM3 boxes
            ' are cleared. Text32, Text34, Text36, Text39 and Text316–Text319 keep their earlier
            ' values.
            Me.Text321.Text = ""
            Me.Text322.Text = ""
            Me.Text323.Text = ""
            Me.Text324.Text = ""
            Me.Text325.Text = ""
            Me.Text326.Text = ""
            Me.Text327.Text = ""
            Me.Text328.Text = ""
            Me.Text329.Text = ""
            Me.Text330.Text = ""
            SIMK1 = ""
            SIMK2 = ""
            SIMK3 = ""
            SIMK4 = ""
            SIMK5 = ""
            SIMK6 = ""
            SIMK7 = ""
            SIMK8 = ""
            SIMK9 = ""
            SIMK10 = ""
            Me.Text332.Text = ""
            Me.Text333.Text = ""
            Me.Text334.Text = ""
        End If
        ' Only what this method opened is closed here, so in LOCAL/AZURE mode TempConn stays open.
        If GoVer$ <> "LOCAL" And GoVer$ <> "AZURE" Then
            Rs.Close()
            Conn.Close()
        Else
            Rs.Close()
        End If
        If Trim$(Me.Text36.Text) <> "" Then
            ' The exchange table is opened only once and RsOp100$ is set to "Y". Later calls just
            ' requery the recordset that is already open.
            If RsOp100$ <> "Y" Then
                '----------------------- Init ------------------------------------------
                Call ExchangeFile()
                Conn100 = New ADODB.Connection
                Rs100 = New ADODB.Recordset
                Mdb100$ = OperDir$ & "EXCHANGE.MDB;"
                Conn100.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb100$ & " Jet OLEDB:Database Password=" & PSWD$ & ";")

                Rs100.CursorLocation = CursorLocationEnum.adUseClient
                SqlString100$ = "TABLE1"
                Rs100.Index = "DLR"
                Rs100.Open(SqlString100$, Conn100, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp100$ = "Y"
                '----------------------------------------------------------------------
            End If
            Rs100.Requery()
            Rs100.Index = "DLR"
            ' A matching dealer puts the same RATE into both Text37 and Text38. With no match,
            ' both keep their previous contents.
            Rs100.Seek(Me.Text36.Text, SeekEnum.adSeekFirstEQ)
            If Not Rs100.EOF Then
                Text37.Text = Rs100.Fields("RATE").Value
                Text38.Text = Rs100.Fields("RATE").Value
            End If
        End If

    End Sub
End Class
