' Imports an order package database, named by MAODR under C:\MAILTOTAIWAN, into local temporary
' databases, then closes the form and shows CMBALL. DoChEmailToSystem runs six copy passes in a
' fixed order. First, the MAODR table goes into a fresh MrpTempDir file. Next, LODRCRD and MRPRCRD
' are upserted by PROODR into TEMPLODRD.MDB and TEMPMRPRCD.MDB under ProdTempDir. Last, the PLODR,
' PMOdr and PMBOM tables go into fresh PrdTempDir files. Each pass reuses the same connection and
' recordset variables, opening and closing them within the pass, and every copy matches fields by
' position, not by name.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    Public Sub DoChEmailToSystem()

        ' The trailing semicolon in this path ends the Data Source entry, so the password keyword
        ' appended in the connection string parses as its own key. The same holds for every Mdb
        ' variable below. MAODR is both the file name and the table opened in it.
        MdbAuto = "C:\MAILTOTAIWAN\" + MAODR + ".MDB;"
        SqlAuto = MAODR
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset

        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD + ";")
        RsAuto.ActiveConnection = ConnAuto
        RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        RsAuto.Index = "ITMREC"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        '先將已存在的暫存歷史檔案刪除乾淨 !!
        If Trim(Dir(MrpTempDir + MAODR + ".MDB")) <> "" Then
            ' The old file is removed before MfaBrarorexA.AllMatOdrFile runs. The TABLE1 opened below
            ' then holds only rows from this package.
            Kill(MrpTempDir + MAODR + ".MDB")
        Else
        End If
        ' The call must recreate the file just deleted, because the next lines open TABLE1 in it;
        ' if it does not, Conn1.Open or Rs1.Open raises an error.
        MfaBrarorexA.AllMatOdrFile()
        Mdb1 = MrpTempDir + MAODR + ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' The guard skips MoveFirst, which fails on an empty recordset, so an empty package table
        ' leaves TABLE1 empty.
        If RsAuto.RecordCount > 0 Then
            RsAuto.MoveFirst()
            Do While RsAuto.EOF = False
                ' Each new row is first saved with text (adVarWChar) fields set to an empty string
                ' and all other fields set to 0. The second loop then overwrites only the first
                ' RsAuto.Fields.Count columns by ordinal. For example, a 10-column source copied
                ' into a 12-column TABLE1 leaves columns 10 and 11 at "" or 0. TABLE1 needs at
                ' least as many columns as the source, in the same order.
                Rs1.AddNew()
                For I = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next
                Rs1.Update()
                For I = 0 To RsAuto.Fields.Count - 1
                    Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                Next
                Rs1.Update()
                RsAuto.MoveNext()
            Loop
        End If

        RsAuto.Close()
        ConnAuto.Close()
        Rs1.Close()
        Conn1.Close()

        '在將暫存檔的資料全部轉入LODRCRD及PROLODRD && MRPRCRD檔
        MdbAuto = "C:\MAILTOTAIWAN\" + MAODR + ".MDB;"
        SqlAuto = "LODRCRD"
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset

        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD + ";")
        RsAuto.ActiveConnection = ConnAuto
        RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Setting Index before Open, with a server cursor and adCmdTableDirect, is what lets Seek
        ' work on these Jet tables in the upsert passes.
        RsAuto.Index = "PROODR"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        '==============================================================================
        Mdb1 = ProdTempDir + "TEMPLODRD.MDB;"
        ' TEMPLODRD.MDB is not deleted or rebuilt, so rows from earlier packages stay and are
        ' either kept or overwritten by matching PROODR values.
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "PROODR"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        If RsAuto.RecordCount > 0 Then
            RsAuto.MoveFirst()
            Do While RsAuto.EOF = False
                ' PROODR is the Seek key. TWTABLE names a table inside the package whose rows
                ' become that order's own MDB. Rows with a blank PROODR are skipped entirely.
                PINO = Trim(RsAuto.Fields("PROODR").Value)
                PINO2 = Trim(RsAuto.Fields("TWTABLE").Value)
                If Trim(PINO) <> "" Then
                    ' Rs1 is refreshed and its index set again before each lookup. An existing key
                    ' is then overwritten in place and a missing one appended, so repeated PROODR
                    ' values end up as one row.
                    Rs1.Requery()
                    Rs1.Index = "PROODR"
                    Rs1.Seek(PINO)

                    ' Seek leaves EOF true when no row matches PINO. Both branches copy by
                    ' position over Rs1's column count, so LODRCRD must have at least as many
                    ' columns as TABLE1.
                    If Rs1.EOF Then
                        Rs1.AddNew()
                        For I = 0 To Rs1.Fields.Count - 1
                            Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                        Next
                        Rs1.Update()
                    Else
                        For I = 0 To Rs1.Fields.Count - 1
                            Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                        Next
                        Rs1.Update()
                    End If
                    ' The per-order file is built only when TWTABLE is filled and PINO, used as a
                    ' file name, resolves inside ProdTempDir. For example, PINO "A100" passes,
                    ' while a value leading to another folder makes IsMdbInFolder return False,
                    ' and that row gets only the TEMPLODRD update.
                    If Trim(PINO2) <> "" AndAlso IsMdbInFolder(ProdTempDir, CStr(PINO)) Then
                        If Trim(Dir(ProdTempDir + PINO + ".MDB")) <> "" Then
                            Kill(ProdTempDir + PINO + ".MDB")
                        End If
                        ' This call must leave ProdTempDir + PINO + .MDB with a TABLE1, which is
                        ' opened next. Every row of the package table named by TWTABLE is then
                        ' appended to it by position over Rs10's column count.
                        MfaBrarorexA.SelreLiaTempModrFile()

                        Mdb10 = ProdTempDir + PINO + ".MDB;"
                        SqlString10 = "TABLE1"
                        Conn10 = New ADODB.Connection
                        Rs10 = New ADODB.Recordset

                        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & " Jet OLEDB:Database Password=" & PSWD + ";")
                        Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs10.Index = "ITMREC"
                        Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

                        Mdb9 = "C:\MAILTOTAIWAN\" + MAODR + ".MDB;"
                        SqlString9 = PINO2
                        Conn9 = New ADODB.Connection
                        Rs9 = New ADODB.Recordset

                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & " Jet OLEDB:Database Password=" & PSWD + ";")
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs9.Index = "ITMREC"
                        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

                        If Rs9.RecordCount > 0 Then
                            Rs9.MoveFirst()
                            Do While Rs9.EOF = False
                                Rs10.AddNew()
                                For J = 0 To Rs10.Fields.Count - 1
                                    Rs10.Fields(J).Value = Rs9.Fields(J).Value
                                Next
                                Rs10.Update()
                                Rs9.MoveNext()
                            Loop
                        End If
                        ' These are closed inside the row loop, so each order's file is released
                        ' before the next LODRCRD row is read.
                        Rs9.Close()
                        Conn9.Close()
                        Rs10.Close()
                        Conn10.Close()
                    End If
                End If
                RsAuto.MoveNext()
            Loop
        End If

        RsAuto.Close()
        ConnAuto.Close()
        Rs1.Close()
        Conn1.Close()

        '================================================================
        MdbAuto = "C:\MAILTOTAIWAN\" + MAODR + ".MDB;"
        SqlAuto = "MRPRCRD"
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset

        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD + ";")
        RsAuto.ActiveConnection = ConnAuto
        RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        RsAuto.Index = "PROODR"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        '==============================================================================
        Mdb1 = ProdTempDir + "TEMPMRPRCD.MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "PROODR"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        If RsAuto.RecordCount > 0 Then
            RsAuto.MoveFirst()
            Do While RsAuto.EOF = False
                ' Unlike the LODRCRD pass, PROODR is neither trimmed nor checked for blank, so
                ' every MRPRCRD row is upserted into TEMPMRPRCD.MDB by its raw key.
                ' TEMPMRPRCD.MDB, like TEMPLODRD.MDB, is never rebuilt.
                PINO = RsAuto.Fields("PROODR").Value
                Rs1.Requery()
                Rs1.Index = "PROODR"
                Rs1.Seek(PINO)


                If Rs1.EOF Then
                    Rs1.AddNew()
                    For I = 0 To Rs1.Fields.Count - 1
                        Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                    Next
                    Rs1.Update()
                Else
                    For I = 0 To Rs1.Fields.Count - 1
                        Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                    Next
                    Rs1.Update()
                End If
                RsAuto.MoveNext()
            Loop
        End If

        RsAuto.Close()
        ConnAuto.Close()
        Rs1.Close()
        Conn1.Close()

        MdbAuto = "C:\MAILTOTAIWAN\" + MAODR + ".MDB;"
        ' PLODR, PMOdr and PMBOM each name both a table in the package and the PrdTempDir file it
        ' is copied into. Each of these last three passes deletes the old file, has MfaBrarorexA
        ' rebuild it, and appends every row.
        SqlAuto = PLODR
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset

        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD + ";")
        RsAuto.ActiveConnection = ConnAuto
        RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        RsAuto.Index = "ITMREC"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        '先將已存在的暫存歷史檔案刪除乾淨 !!
        If Trim(Dir(PrdTempDir + PLODR + ".MDB")) <> "" Then
            Kill(PrdTempDir + PLODR + ".MDB")
        Else
        End If
        MfaBrarorexA.ALexTempPLodrFile()
        Mdb1 = PrdTempDir + PLODR + ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        If RsAuto.RecordCount > 0 Then
            RsAuto.MoveFirst()
            Do While RsAuto.EOF = False
                ' These passes have no default-fill step. Only Rs1.Fields.Count columns are copied
                ' by position, so the source table needs at least that many.
                Rs1.AddNew()
                For I = 0 To Rs1.Fields.Count - 1
                    Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                Next
                Rs1.Update()
                RsAuto.MoveNext()
            Loop
        End If

        RsAuto.Close()
        ConnAuto.Close()
        Rs1.Close()
        Conn1.Close()

        MdbAuto = "C:\MAILTOTAIWAN\" + MAODR + ".MDB;"
        SqlAuto = PMOdr
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset

        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD + ";")
        RsAuto.ActiveConnection = ConnAuto
        RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        RsAuto.Index = "ITMREC"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        '先將已存在的暫存歷史檔案刪除乾淨 !!
        If Trim(Dir(PrdTempDir + PMOdr + ".MDB")) <> "" Then
            Kill(PrdTempDir + PMOdr + ".MDB")
        Else
        End If
        MfaBrarorexA.ALexTempPModrFile()
        Mdb1 = PrdTempDir + PMOdr + ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        If RsAuto.RecordCount > 0 Then
            RsAuto.MoveFirst()
            Do While RsAuto.EOF = False
                Rs1.AddNew()
                For I = 0 To Rs1.Fields.Count - 1
                    Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                Next
                Rs1.Update()
                RsAuto.MoveNext()
            Loop
        End If
        RsAuto.Close()
        ConnAuto.Close()
        Rs1.Close()
        Conn1.Close()
        MdbAuto = "C:\MAILTOTAIWAN\" + MAODR + ".MDB;"
        SqlAuto = PMBOM
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset

        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD + ";")
        RsAuto.ActiveConnection = ConnAuto
        RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The PMBOM pass uses the PRODR index on both sides instead of ITMREC. Its rows are still
        ' appended without any lookup.
        RsAuto.Index = "PRODR"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        '先將已存在的暫存歷史檔案刪除乾淨 !!
        If Trim(Dir(PrdTempDir + PMBOM + ".MDB")) <> "" Then
            Kill(PrdTempDir + PMBOM + ".MDB")
        Else
        End If
        MfaBrarorexA.SelreliaTempPmOdrWithBomList()
        Mdb1 = PrdTempDir + PMBOM + ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD + ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "PRODR"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        If RsAuto.RecordCount > 0 Then
            RsAuto.MoveFirst()
            Do While RsAuto.EOF = False
                Rs1.AddNew()
                For I = 0 To Rs1.Fields.Count - 1
                    Rs1.Fields(I).Value = RsAuto.Fields(I).Value
                Next
                Rs1.Update()
                RsAuto.MoveNext()
            Loop
        End If
        RsAuto.Close()
        ConnAuto.Close()
        Rs1.Close()
        Conn1.Close()

        ' The message says that package MAODR was imported and Taiwan orders can now be placed. It
        ' appears only if no pass above raised an error, since the method has no error handling.
        MsgBox("大陸傳來的訂單封包 " + MAODR + " 已經成功的匯到系統 !! 可以下台灣的訂單了 !!!")

        ' The form closes before CMBALL is shown, so the user returns to the main screen.
        Close()
        CMBALL.Show()

    End Sub

    ''' <summary>
    ''' Returns True only when baseDir + name + .MDB resolves to the same directory as baseDir +
    ''' TEMPLODRD.MDB, compared without case. Building both paths the same way keeps the test
    ''' consistent whether or not baseDir ends with a separator. A name with separators or .. that
    ''' lands elsewhere returns False. Any exception from GetFullPath, such as invalid path
    ''' characters, also returns False.
    ''' </summary>
    Private Function IsMdbInFolder(ByVal baseDir As String, ByVal name As String) As Boolean
        Try
            Dim target As String = System.IO.Path.GetFullPath(baseDir + name + ".MDB")
            Dim reference As String = System.IO.Path.GetFullPath(baseDir + "TEMPLODRD.MDB")
            Return String.Equals(System.IO.Path.GetDirectoryName(target), System.IO.Path.GetDirectoryName(reference), StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
