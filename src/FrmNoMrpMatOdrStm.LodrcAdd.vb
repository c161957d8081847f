' Adds a new material order header record to the order table, filling it from the form's text
' boxes after pulling customer details from a separate customer list database. LodrcAdd first
' rejects a blank order number, then calls LCstmSnameFind, which opens the customer table, seeks
' by the code in Text3(2), and copies that customer's short name, marks and contact fields into
' Text3(21) to Text3(40). LodrcAdd then opens the order table and seeks the order number. Only if
' the number is absent does it append a record, store key values in form-level and shared
' variables, and call CallLodrQtFile. Each method opens an ADO connection with the Jet provider
' and the shared password, and LCstmSnameFind closes its own before returning.
Imports ADOX
Imports JRO

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order number, customer short name and five note strings kept at form level; LodrcAdd sets
    ''' them when adding a record, and always sets the notes to empty text.
    ''' </summary>
    Dim MODR$, MSNME$, MNOTA$, MNOTB$, MNOTC$, MNOTD$, MNOTE$
    ''' <summary>
    ''' Discount rate and discount amount, read back from the saved record in LodrcAdd.
    ''' </summary>
    Dim ZZD#, SSA#

#Region " Sub Routines "

    ''' <summary>
    ''' Loads the customer whose code is in Text3(2) into Text3(21) to Text3(40) and also sets
    ''' Text3(3) to the short name; a blank code, or one that is not found, clears boxes 21 to 40
    ''' but leaves Text3(3) as it was.
    ''' </summary>
    Sub LCstmSnameFind()
        ' AdoLcstmList is called before the connection is built, ahead of reading LcstmDir and
        ' PSWD.
        Call AdoLcstmList()
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        Mdb8 = LcstmDir & "LCSTMLST.MDB;"

        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 _
                   & " Jet OLEDB:Database Password=" & PSWD & ";")
        SqlString8 = "LCSTMLST"
        ' Seek needs both a named index and a table-direct, server-side cursor, so the index and
        ' cursor location are set before Open.
        Rs8.Index = "CODE"
        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, _
            ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp8 marks the recordset as open while the lookup runs, and goes back to "N" once both
        ' objects are closed.
        RsOp8 = "Y"
        If Trim(Text3(2).Text) <> "" Then
            ' adSeekFirstEQ positions on the first record whose CODE equals the typed text; with
            ' no match the recordset lands at EOF.
            Rs8.Seek(Text3(2).Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs8.EOF Then
                Text3(21).Text = ""
                Text3(22).Text = ""
                Text3(23).Text = ""
                Text3(24).Text = ""
                Text3(25).Text = ""
                Text3(26).Text = ""
                Text3(27).Text = ""
                Text3(28).Text = ""
                Text3(29).Text = ""
                Text3(30).Text = ""
                Text3(31).Text = ""
                Text3(32).Text = ""
                Text3(33).Text = ""
                Text3(34).Text = ""
                Text3(35).Text = ""
                Text3(36).Text = ""
                Text3(37).Text = ""
                Text3(38).Text = ""
                Text3(39).Text = ""
                Text3(40).Text = ""
            Else
                ' Field values are assigned straight to Text properties, so each field is expected
                ' to hold text-convertible data.
                Text3(3).Text = Rs8("SIMPNAME").Value
                Text3(21).Text = Rs8("CODE").Value
                Text3(22).Text = Rs8("SIMPNAME").Value
                Text3(23).Text = Rs8("SHMK1").Value
                Text3(24).Text = Rs8("SHMK2").Value
                Text3(25).Text = Rs8("SHMK3").Value
                Text3(26).Text = Rs8("SHMK4").Value
                Text3(27).Text = Rs8("SHMK5").Value
                Text3(28).Text = Rs8("SHMK6").Value
                Text3(29).Text = Rs8("SHMK7").Value
                Text3(30).Text = Rs8("SHMK8").Value
                Text3(31).Text = Rs8("SHMK9").Value
                Text3(32).Text = Rs8("SHMK10").Value
                Text3(33).Text = Rs8("NAME").Value
                Text3(34).Text = Rs8("ADD1").Value
                Text3(35).Text = Rs8("ADD2").Value
                Text3(36).Text = Rs8("MAILCODE").Value
                Text3(37).Text = Rs8("TEL1").Value
                Text3(38).Text = Rs8("FAX1").Value
                Text3(39).Text = Rs8("EMAIL1").Value
                Text3(40).Text = Rs8("UNINBR").Value
            End If
        Else
            Text3(21).Text = ""
            Text3(22).Text = ""
            Text3(23).Text = ""
            Text3(24).Text = ""
            Text3(25).Text = ""
            Text3(26).Text = ""
            Text3(27).Text = ""
            Text3(28).Text = ""
            Text3(29).Text = ""
            Text3(30).Text = ""
            Text3(31).Text = ""
            Text3(32).Text = ""
            Text3(33).Text = ""
            Text3(34).Text = ""
            Text3(35).Text = ""
            Text3(36).Text = ""
            Text3(37).Text = ""
            Text3(38).Text = ""
            Text3(39).Text = ""
            Text3(40).Text = ""
        End If
        ' Because the connection is closed here, LodrcAdd receives only the copied text box
        ' values, not an open recordset.
        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"
    End Sub

    ''' <summary>
    ''' Saves a new order header keyed by Text3(0), then hands off to CallLodrQtFile; an existing
    ''' number instead closes the form and shows CMBALL.
    ''' </summary>
    Sub LodrcAdd()
        If Trim(Text3(0).Text) = "" Then
            MsgBox("物料訂單號碼不得空白, 請重新來過 !!!")
            Text3(0).Focus()
            Exit Sub
        End If
        ' The customer lookup runs first so that the SHMK, NAME and contact boxes written below
        ' already hold the customer's data.
        Call LCstmSnameFind()
        ' Only in "ODAD" mode are the database path and table chosen here; in other modes the
        ' connection uses Mdb2 and SqlString2 as they already stand.
        If Para = "ODAD" Then
            TODES = "NOMRP"
            AdoMaodRcrd()
            Mdb2 = StkDir & "PMAODRCD.MDB;"
            SqlString2 = "TABLE1"
        End If

        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 _
                   & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The MAODNBR index lets Seek find an existing order with the same number, which is the
        ' duplicate check.
        Rs2.Index = "MAODNBR"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, _
            ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        Rs2.Seek(Text3(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs2.EOF Then
            Rs2.AddNew()
            ' Each field of the new row is first set to empty text if its type is 202 (adVarWChar)
            ' or to zero otherwise, so columns the form never writes still get a value.
            For i As Integer = 0 To Rs2.Fields.Count - 1 Step 1
                If Rs2.Fields(i).Type = 202 Then
                    Rs2.Fields(i).Value = ""
                Else
                    Rs2.Fields(i).Value = 0
                End If
            Next i
            ' ITMREC is one more than the current record count, so with 57 rows the new record
            ' gets 58.
            Rs2("ITMREC").Value = Rs2.RecordCount + 1
            Rs2("MAODNBR").Value = Text3(0).Text
            Rs2("ODRNBR").Value = Text3(1).Text
            MODR = Text3(1).Text
            CSODR = Text3(1).Text
            ' A blank customer code is stored as "OURCO", and a blank country as "NOHAVE".
            If Trim(Text3(2).Text) = "" Then
                Rs2("CSTMCODE").Value = "OURCO"
                MCSTM = "OURCO"
            Else
                Rs2("CSTMCODE").Value = Text3(2).Text
                MCSTM = Trim(Text3(2).Text)
            End If
            ' When no short name was typed, the one from the customer lookup in Text3(22) is used.
            If Trim(Text3(3).Text) = "" Then
                Rs2("CSTMSNME").Value = Text3(22).Text
                MSNME = Text3(22).Text
            Else
                Rs2("CSTMSNME").Value = Text3(3).Text
                MSNME = Text3(3).Text
            End If
            If Trim(Text3(4).Text) = "" Then
                Rs2("CNTY").Value = "NOHAVE"
                MCNTY = "NOHAVE"
            Else
                Rs2("CNTY").Value = Text3(4).Text
                MCNTY = Trim(Text3(4).Text)
            End If
            Rs2("MDLR").Value = Text3(5).Text
            MQDLR = Text3(5).Text
            ' Rate falls back to 1 when blank or not numeric; entering "abc" stores 1.
            If Trim(Text3(6).Text) = "" Or Not IsNumeric(Text3(6).Text) Then
                Rs2("RATE").Value = 1
                MQRAT = 1
            Else
                Rs2("RATE").Value = CDbl(Text3(6).Text)
                MQRAT = CDbl(Text3(6).Text)
            End If
            If Trim(Text3(7).Text) = "" Or Not IsDate(Text3(7).Text) Then
                Rs2("ODRDTE").Value = Today
                MODDT = Today
            Else
                Rs2("ODRDTE").Value = Text3(7).Text
                MODDT = Text3(7).Text
            End If
            ' A missing or invalid delivery date becomes 30 days from now, time of day included,
            ' since Date.Now is used.
            If Trim(Text3(8).Text) = "" Or Not IsDate(Text3(8).Text) Then
                Rs2("DELDTE").Value = Date.Now.AddDays(30)
                MDLDT = Date.Now.AddDays(30)
            Else
                Rs2("DELDTE").Value = Text3(8).Text
                MDLDT = Text3(8).Text
            End If
            Rs2("JOINMSTK").Value = Text3(9).Text
            Rs2("MAKER").Value = Text3(10).Text
            Rs2("KEYIN").Value = Text3(11).Text
            If Trim(Text3(12).Text) = "" Or Not IsNumeric(Text3(12).Text) Then
                Rs2("DSCNT").Value = 0
            Else
                Rs2("DSCNT").Value = CDbl(Text3(12).Text)
            End If
            If Trim(Text3(13).Text) = "" Or Not IsNumeric(Text3(13).Text) Then
                Rs2("DSCNTAMT").Value = 0
            Else
                Rs2("DSCNTAMT").Value = CDbl(Text3(13).Text)
            End If
            Rs2("SHMK1").Value = Text3(23).Text
            Rs2("SHMK2").Value = Text3(24).Text
            Rs2("SHMK3").Value = Text3(25).Text
            Rs2("SHMK4").Value = Text3(26).Text
            Rs2("SHMK5").Value = Text3(27).Text
            Rs2("SHMK6").Value = Text3(28).Text
            Rs2("SHMK7").Value = Text3(29).Text
            Rs2("SHMK8").Value = Text3(30).Text
            Rs2("SHMK9").Value = Text3(31).Text
            Rs2("SHMK10").Value = Text3(32).Text
            Rs2("NAME").Value = Text3(33).Text
            Rs2("ADD1").Value = Text3(34).Text
            Rs2("ADD2").Value = Text3(35).Text
            Rs2("MAILCODE").Value = Text3(36).Text
            Rs2("TEL1").Value = Text3(37).Text
            Rs2("FAX1").Value = Text3(38).Text
            Rs2("EMAIL1").Value = Text3(39).Text

            ' After Update the values below are read from the saved record, so the discount fields
            ' reflect the zero fallbacks.
            Rs2.Update()

            PINO = Trim(Text3(0).Text)
            MODR = Text3(1).Text
            MCSTM = Trim(Text3(2).Text)
            MCNTY = Trim(Text3(4).Text)
            MQDLR = Trim(Text3(5).Text)
            MQRAT = Text3(6).Text
            ' MODDT and MDLDT already hold either a typed value that passed IsDate or the fallback
            ' date, so CDate receives a valid date.
            ODDTE = CDate(MODDT)
            DLDTE = CDate(MDLDT)

            MNOTA = ""
            MNOTB = ""
            MNOTC = ""
            MNOTD = ""
            MNOTE = ""

            ZZD = Rs2("DSCNT").Value
            SSA = Rs2("DSCNTAMT").Value
            TxtCstm = MCSTM
            TxtCnty = MCNTY
            NoMrpInStk = Rs2("JOINMSTK").Value
            ' 12/30/1899 is the OLE Automation zero date, used here as the empty close date.
            CloseCase = #12/30/1899#

            ' CallLodrQtFile runs with the shared variables set above.
            Call CallLodrQtFile()
        Else
            ' With an existing number, the message is shown only in "ODAD" mode, but the form
            ' closes in every mode and returns to CMBALL.
            If Para = "ODAD" Then
                MsgBox("系統中已經有此物料訂單號了, 如果是要在此訂單中添, 修, 刪 資料, 請由添修刪印程式去做 !!!!")
            End If
            ' CloseRsConn is called before the form closes.
            Call CloseRsConn()
            Close()
            CMBALL.Show()
        End If
    End Sub

#End Region

End Class
