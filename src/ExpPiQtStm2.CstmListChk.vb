' Looks up the CSTMLIST row whose SNME index key equals Text31's trimmed text, and copies its
' fields into form text boxes and the SIMK1 to SIMK10 variables. How the database is reached
' depends on GoVer. For any value other than LOCAL or AZURE, a Jet connection is opened here and
' closed at the end. Otherwise CheckDbConnecting supplies TempConn and only the recordset is
' closed. If Text36 then holds a value, the RATE for that key is read from TABLE1 of EXCHANGE.MDB,
' which stays open across calls.
Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Public Sub CstmListChk()
        AdoCstmList()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb = OCstmDir & "CSTMLIST.MDB;"
            ' Mdb already ends in a semicolon, so the Data Source part is terminated before the
            ' password part is appended.
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString = "CSTMLIST"
            ' Option 512 is adCmdTableDirect, which opens the table itself; together with the
            ' server cursor, this is what lets Index and Seek work below.
            Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        Else
            TempMdb = OCstmDir & "CSTMLIST.MDB"
            TempsqlStr = "CSTMLIST"
            ' Rs is opened on TempConn, so that connection must be open for TempMdb once this call
            ' returns.
            CheckDbConnecting()
            Rs = New ADODB.Recordset
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        End If


        Rs.Requery()
        Rs.Index = "SNME"
        ' A key with no matching row leaves Rs at EOF, which selects the clearing branch.
        Rs.Seek(Trim(Text31.Text))
        If Not Rs.EOF Then
            ' Any null column is overwritten in the database itself and saved with Update: text
            ' columns become an empty string and every other type becomes 0. This lets the plain
            ' assignments that follow read the fields without hitting DBNull.
            For I As Integer = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(I).Value) = True Then
                    If Rs.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs.Fields(I).Value = ""
                    Else
                        Rs.Fields(I).Value = 0
                    End If
                    Rs.Update()
                End If
            Next I
            Text32.Text = Rs.Fields("CNTY").Value
            Text34.Text = Rs.Fields("TERM").Value
            Text39.Text = Rs.Fields("FRT").Value
            Text321.Text = Rs.Fields("SHMK1").Value
            Text322.Text = Rs.Fields("SHMK2").Value
            Text323.Text = Rs.Fields("SHMK3").Value
            Text324.Text = Rs.Fields("SHMK4").Value
            Text325.Text = Rs.Fields("SHMK5").Value
            Text326.Text = Rs.Fields("SHMK6").Value
            Text327.Text = Rs.Fields("SHMK7").Value
            Text328.Text = Rs.Fields("SHMK8").Value
            Text329.Text = Rs.Fields("SHMK9").Value
            Text330.Text = Rs.Fields("SHMK10").Value
            ' Each pair of columns is joined with no separator, so NAMEA "AB" and NAMEB "CD" show
            ' as "ABCD".
            Text316.Text = Rs.Fields("NAMEA").Value & Rs.Fields("NAMEB").Value
            Text317.Text = Rs.Fields("ADDA").Value & Rs.Fields("ADDB").Value
            Text318.Text = Rs.Fields("ADDC").Value & Rs.Fields("ADDD").Value
            Text36.Text = Rs.Fields("QDLR").Value
            Text319.Text = Rs.Fields("CFTCBM").Value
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
            If Not IsDBNull(Rs.Fields("TERM1").Value) Then
                Text332.Text = Rs.Fields("TERM1").Value
            Else
                Text332.Text = ""
            End If
            If Not IsDBNull(Rs.Fields("TERM2").Value) Then
                Text333.Text = Rs.Fields("TERM2").Value
            Else
                Text333.Text = ""
            End If

            If Not IsDBNull(Rs.Fields("TERM3").Value) Then
                Text334.Text = Rs.Fields("TERM3").Value
            Else
                Text334.Text = ""
            End If

        Else
            ' When nothing matches, only the mark boxes, SIMK variables and TERM1 to TERM3 boxes
            ' are cleared. Text32, Text34, Text36, Text39 and Text316 to Text319 keep their
            ' previous contents.
            Text321.Text = ""
            Text322.Text = ""
            Text323.Text = ""
            Text324.Text = ""
            Text325.Text = ""
            Text326.Text = ""
            Text327.Text = ""
            Text328.Text = ""
            Text329.Text = ""
            Text330.Text = ""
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
            Text332.Text = ""
            Text333.Text = ""
            Text334.Text = ""
        End If
        ' Closing follows the same GoVer test as opening, so TempConn is left open for its owner.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs.Close()
            Conn.Close()
        Else
            Rs.Close()
        End If

        ' An empty Text36 skips the rate lookup entirely.
        If Trim(Text36.Text) <> "" Then
            ' RsOp100 set to "Y" means Rs100 was opened on an earlier call and is reused rather
            ' than reopened.
            If RsOp100 <> "Y" Then
                Call ExchangeFile()
                Conn100 = New ADODB.Connection
                Rs100 = New ADODB.Recordset
                Mdb100 = OperDir & "EXCHANGE.MDB;"

                Conn100.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb100 & " Jet OLEDB:Database Password=" & PSWD & ";")

                Rs100.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                SqlString100 = "TABLE1"
                Rs100.Index = "DLR"
                Rs100.Open(SqlString100, Conn100, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)

                RsOp100 = "Y"
            End If
            ' Requery refreshes the long-lived recordset so that rows changed since it was opened
            ' are seen.
            Rs100.Requery()
            Rs100.Index = "DLR"

            Rs100.Seek(Trim(Text36.Text))
            ' Both boxes receive the same RATE; with no match, they keep whatever they held
            ' before.
            If Not Rs100.EOF Then
                Text37.Text = Rs100.Fields("RATE").Value
                Text38.Text = Rs100.Fields("RATE").Value
            End If

        End If

    End Sub
End Class
