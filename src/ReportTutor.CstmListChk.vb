' Looks up the customer typed into Text31 in the CSTMLIST table through its SNME index. It copies
' that customer's country, terms, freight, marks, name, address and dealer fields into the form's
' text boxes and into SIMK1–SIMK10. For GoVer values other than LOCAL and AZURE it opens and later
' closes its own password-protected Jet connection. For LOCAL and AZURE it uses TempConn, prepared
' by CheckDbConnecting, and closes only the recordset. When Text36 ends up non-blank, the dealer
' code is looked up in TABLE1 of EXCHANGE.MDB, and its RATE fills Text37 and Text38.
Option Strict Off
Option Explicit On

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

#Region "Windows Form 設計工具產生的程式碼"
#End Region

    Sub CstmListChk()
        '客戶資料檔結構 
        Call AdoCstmList()                                          ' 客戶資料檔結構
        ' Both branches open CSTMLIST as a server-side, keyset, table-direct recordset, which the
        ' Index and Seek calls below rely on.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb = OCstmDir & "CSTMLIST.MDB;"
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString = "CSTMLIST"
            Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        Else
            '使用新的連結方式
            TempMdb = OCstmDir & "CSTMLIST.MDB"
            TempsqlStr = "CSTMLIST"
            ' TempMdb and TempsqlStr are set before this call; Rs is then opened on TempConn,
            ' which this method leaves open.
            Call CheckDbConnecting()
            Rs = New ADODB.Recordset
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        End If
        Rs.Requery()
        Rs.Index = "SNME"
        ' adSeekFirstEQ moves to the first record whose SNME equals the trimmed Text31; with no
        ' match, EOF is true.
        Rs.Seek(Trim(Text31.Text), ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs.EOF() Then
            ' Each null field of the found record is written back to the table as "" when its type
            ' code is 202, or as 0 otherwise, with an Update per field, so the assignments below
            ' do not receive DBNull.
            For RcdSeqNo As Integer = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(RcdSeqNo).Value) Then
                    If Rs.Fields(RcdSeqNo).Type = 202 Then
                        Rs.Fields(RcdSeqNo).Value = ""
                    Else
                        Rs.Fields(RcdSeqNo).Value = 0
                    End If
                    Rs.Update()
                End If
            Next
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
            ' The two parts are joined with no separator; e.g. NAMEA "ABC " and NAMEB "TRADING"
            ' give "ABC TRADING".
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
            ' Only the marks, SIMK values and TERM1–3 boxes are cleared, so Text32, Text34,
            ' Text39, Text316–319 and Text36 keep the previous customer's values, and an old
            ' Text36 still drives the rate lookup below.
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
        ' Closes only what this method opened; in the LOCAL/AZURE case TempConn stays open.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs.Close()
            Conn.Close()
        Else
            Rs.Close()
        End If
        If Trim(Text36.Text) <> "" Then
            ' RsOp100 set to "Y" means Rs100 is already open, so EXCHANGE.MDB is opened once and
            ' reused on later calls, with Requery refreshing it each time.
            If RsOp100 <> "Y" Then
                ExchangeFile()
                Conn100 = New ADODB.Connection
                Rs100 = New ADODB.Recordset
                Mdb100 = OperDir & "EXCHANGE.MDB;"
                Conn100.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb100 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs100.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                SqlString100 = "TABLE1"
                Rs100.Index = "DLR"
                Rs100.Open(SqlString100, Conn100, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp100 = "Y"
            End If
            Rs100.Requery()
            Rs100.Index = "DLR"
            ' Seeks the trimmed dealer code on the DLR index; if nothing matches, Text37 and
            ' Text38 keep their earlier contents.
            Rs100.Seek(Trim(Text36.Text), ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs100.EOF() Then
                Text37.Text = Rs100.Fields("RATE").Value
                Text38.Text = Rs100.Fields("RATE").Value
            End If
        End If
    End Sub
End Class
