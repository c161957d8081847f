' Creates a new proforma-invoice or quotation header record from the form's text boxes, and fills
' those boxes from a customer list. PiQtRcAdd picks PIRECORD.MDB or QTRECORD.MDB by Para and seeks
' the typed number on the PINUMBER index. It adds a record only when that number is absent, and it
' also sets many shared variables (MCSTM, MCNTY, MRATE, MPFT, FRTCAC and others) from the same
' inputs. It then closes the connection, sets PINO and calls CallPiQtFile. CstmListChk seeks the
' name in Text31 in CSTMLIST.MDB and writes customer defaults into the same text boxes that
' PiQtRcAdd reads.
Imports ADODB

Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Profit value taken from Text312 as a Double; it is 0 when that box is blank or not numeric.
    ''' </summary>
    Private FPFT As Double
    ''' <summary>
    ''' Holds "Y" unless Text331 holds "N" in any letter case; it is set only when a new record is
    ''' added.
    ''' </summary>
    Private MINTGE As String

    Public Sub PiQtRcAdd()
        ' A blank number stops the method before any database is opened.
        If Trim(Text30.Text) = "" Then
            MsgBox("官票, 報價號碼不得空白, 請重新來過 !!!")
            Text30.Focus()
            Exit Sub
        End If
        ' If Para is neither "ODAD" nor "QTAD", Mdb2 and SqlString2 keep whatever values they
        ' already held.
        If Para = "ODAD" Then
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
        End If
        If Para = "QTAD" Then
            AdoQtrcFile()
            Mdb2 = OperDir & "QTRECORD.MDB;"
            SqlString2 = "QTRECORD"
        End If
        Conn2 = New Connection
        Rs2 = New Recordset
        ' Mdb2 ends with ";", so the password setting is appended as a separate connection-string
        ' property.
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        ' ADO Seek needs a server-side cursor, a table opened with adCmdTableDirect and an Index
        ' naming the key, which is PINUMBER here.
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' RsOp2 marks Rs2 as open; both branches below reset it to "N" after closing the recordset
        ' and connection.
        RsOp2 = "Y"
        Rs2.Seek(Trim(Text30.Text), SeekEnum.adSeekFirstEQ)
        ' EOF after the seek means no record has this number, so only then is a new one added.
        If Rs2.EOF Then
            Rs2.AddNew()
            ' Every field first gets a default, "" for type code 202 and 0 for all other types, so
            ' fields not set below are not left Null.
            For I As Integer = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(I).Type = 202 Then
                    Rs2.Fields(I).Value = ""
                Else : Rs2.Fields(I).Value = 0
                End If
            Next
            If Trim(Text30.Text) <> "" Then
                Rs2.Fields("PINUMBER").Value = UCase(Trim(Text30.Text))
            Else : Rs2.Fields("PINUMBER").Value = "NOPINO"
            End If
            If Trim(Text31.Text) <> "" Then
                ' The record stores the upper-cased customer, while MCSTM keeps the text as typed
                ' for display in TxtCstm.
                Rs2.Fields("TLE").Value = UCase(Text31.Text)
                MCSTM = Text31.Text
            Else : Rs2.Fields("TLE").Value = "NOCUSTOMER"
                MCSTM = "NOCUSTOMER"
            End If
            If Trim(Text32.Text) = "" Then
                Rs2.Fields("COUNTRY").Value = "NOHAVE"
                MCNTY = "NOHAVE"
            Else : Rs2.Fields("COUNTRY").Value = UCase(Text32.Text)
                MCNTY = Trim(Text32.Text)
            End If
            If Trim(Text33.Text) = "" Then
                ' A blank date becomes today; otherwise the typed text is assigned and left to the
                ' provider to convert.
                Rs2.Fields("DATE").Value = Today
            Else : Rs2.Fields("DATE").Value = Text33.Text
            End If
            ' ODRDTE, MODDT and MDLDT are set to today only when PIQT is "QT" or "PI".
            If PIQT = "QT" Or PIQT = "PI" Then
                Rs2.Fields("ODRDTE").Value = Today
                MODDT = Today
                MDLDT = Today
            End If
            If Trim(Text34.Text) = "" Then
                Rs2.Fields("TERMS").Value = ""
            Else : Rs2.Fields("TERMS").Value = Text34.Text
            End If
            If Trim(Text35.Text) = "" Then
                ' A blank payment term falls back to the terms box, e.g. Text34 "FOB" with Text35
                ' blank gives PTERM "FOB".
                Rs2.Fields("PTERM").Value = Text34.Text
                MPTERM = Text34.Text
            Else : Rs2.Fields("PTERM").Value = Text35.Text
                MPTERM = Text35.Text
            End If
            If Trim(Text36.Text) = "" Then
                Rs2.Fields("QDLR").Value = ""
                MQDLR = ""
            Else : Rs2.Fields("QDLR").Value = Text36.Text
                MQDLR = Text36.Text
            End If
            ' IsNumeric is checked before CDbl so bad input stores 0 instead of raising a
            ' conversion error, e.g. "1.5" gives 1.5 and "abc" gives 0.
            If Trim(Text37.Text) = "" Or Not (IsNumeric(Text37.Text)) Then
                Rs2.Fields("RATE").Value = 0
                MRATE = 0
            Else
                Rs2.Fields("RATE").Value = CDbl(Text37.Text)
                MRATE = CDbl(Text37.Text)
            End If
            If Trim(Text38.Text) = "" Or Not (IsNumeric(Text38.Text)) Then
                Rs2.Fields("QRAT").Value = 0
                MQRAT = 0
            Else
                Rs2.Fields("QRAT").Value = CDbl(Text38.Text)
                MQRAT = CDbl(Text38.Text)
            End If
            If Trim(Text39.Text) = "" Or Not (IsNumeric(Text39.Text)) Then
                Rs2.Fields("FREIGHT").Value = 0
                MFRT = 0
            Else
                Rs2.Fields("FREIGHT").Value = CDbl(Text39.Text)
                MFRT = CDbl(Text39.Text)
            End If
            If Trim(Text310.Text) = "" Or Not (IsNumeric(Text310.Text)) Then
                Rs2.Fields("INSUR").Value = 0
                MINS = 0
            Else
                Rs2.Fields("INSUR").Value = CDbl(Text310.Text)
                MINS = CDbl(Text310.Text)
            End If
            ' Blank AM defaults to "2" and blank QCAC (below) to "4"; the same values go into MDCI
            ' and MCAC.
            If Trim(Text311.Text) = "" Then
                Rs2.Fields("AM").Value = "2"
                MDCI = "2"
            Else : Rs2.Fields("AM").Value = Text311.Text
                MDCI = Text311.Text
            End If
            ' The one profit value feeds QPFT, MPFT and FPFT together.
            If Trim(Text312.Text) = "" Or Not (IsNumeric(Text312.Text)) Then
                Rs2.Fields("QPFT").Value = 0
                MPFT = 0
                FPFT = 0
            Else
                Rs2.Fields("QPFT").Value = CDbl(Text312.Text)
                MPFT = CDbl(Text312.Text)
                FPFT = CDbl(Text312.Text)
            End If
            If Trim(Text313.Text) = "" Then
                Rs2.Fields("QCAC").Value = "4"
                MCAC = "4"
            Else : Rs2.Fields("QCAC").Value = Text313.Text
                MCAC = Text313.Text
            End If
            If Trim(Text314.Text) = "" Then
                Rs2.Fields("MAKER").Value = ""
            Else : Rs2.Fields("MAKER").Value = Text314.Text
            End If
            If Trim(Text315.Text) = "" Then
                Rs2.Fields("KEYIN").Value = ""
            Else : Rs2.Fields("KEYIN").Value = Text315.Text
            End If
            If Trim(Text316.Text) = "" Then
                Rs2.Fields("CUSTOMER").Value = ""
            Else : Rs2.Fields("CUSTOMER").Value = Text316.Text
            End If
            ' LCCSTM mirrors CUSTOMER, and LCADA and LCADB likewise mirror ADDRESS and CITY.
            If Trim(Text316.Text) = "" Then
                Rs2.Fields("LCCSTM").Value = ""
            Else : Rs2.Fields("LCCSTM").Value = Text316.Text
            End If
            If Trim(Text317.Text) = "" Then
                Rs2.Fields("ADDRESS").Value = ""
                Rs2.Fields("LCADA").Value = ""
            Else : Rs2.Fields("ADDRESS").Value = Text317.Text
                Rs2.Fields("LCADA").Value = Text317.Text
            End If
            If Trim(Text318.Text) = "" Then
                Rs2.Fields("CITY").Value = ""
                Rs2.Fields("LCADB").Value = ""
            Else : Rs2.Fields("CITY").Value = Text318.Text
                Rs2.Fields("LCADB").Value = Text318.Text
            End If
            If Trim(Text319.Text) = "" Then
                ' A blank shipping mark code defaults by Version: "2" for "CN", "1" otherwise, and
                ' FRTCAC takes the same value.
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else : Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else : Rs2.Fields("SHMK").Value = Text319.Text
                FRTCAC = Text319.Text
            End If
            ' CSODR is copied as typed, with no blank check.
            Rs2.Fields("CSODR").Value = Text320.Text
            If Trim(Text321.Text) = "" Then
                Rs2.Fields("SHMK1").Value = ""
            Else : Rs2.Fields("SHMK1").Value = Text321.Text
            End If
            If Trim(Text322.Text) = "" Then
                Rs2.Fields("SHMK2").Value = ""
            Else : Rs2.Fields("SHMK2").Value = Text322.Text
            End If
            If Trim(Text323.Text) = "" Then
                Rs2.Fields("SHMK3").Value = ""
            Else : Rs2.Fields("SHMK3").Value = Text323.Text
            End If
            If Trim(Text324.Text) = "" Then
                Rs2.Fields("SHMK4").Value = ""
            Else : Rs2.Fields("SHMK4").Value = Text324.Text
            End If
            If Trim(Text325.Text) = "" Then
                Rs2.Fields("SHMK5").Value = ""
            Else : Rs2.Fields("SHMK5").Value = Text325.Text
            End If
            If Trim(Text326.Text) = "" Then
                Rs2.Fields("SHMK6").Value = ""
            Else : Rs2.Fields("SHMK6").Value = Text326.Text
            End If
            If Trim(Text327.Text) = "" Then
                Rs2.Fields("SHMK7").Value = ""
            Else : Rs2.Fields("SHMK7").Value = Text327.Text
            End If
            If Trim(Text328.Text) = "" Then
                Rs2.Fields("SHMK8").Value = ""
            Else : Rs2.Fields("SHMK8").Value = Text328.Text
            End If
            If Trim(Text329.Text) = "" Then
                Rs2.Fields("SHMK9").Value = ""
            Else : Rs2.Fields("SHMK9").Value = Text329.Text
            End If
            If Trim(Text330.Text) = "" Then
                Rs2.Fields("SHMK10").Value = ""
            Else : Rs2.Fields("SHMK10").Value = Text330.Text
            End If
            ' Any value but "N" or "n", including blank, stores "Y".
            If UCase(Trim(Text331.Text)) <> "N" Then
                Rs2.Fields("OTMKA").Value = "Y"
                MINTGE = "Y"
            Else
                Rs2.Fields("OTMKA").Value = "N"
                MINTGE = "N"
            End If
            ' The record is committed and the connection closed before CallPiQtFile runs.
            Rs2.Update()
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            TxtCstm.Text = MCSTM
            TxtCnty.Text = MCNTY
            ' PINO gets the trimmed number but not the upper-cased form stored in PINUMBER.
            PINO = Trim(Text30.Text)
            CallPiQtFile()
        Else
            ' For a duplicate number the message depends on Para and nothing is written.
            If Para = "ODAD" Then MsgBox("官票 [P/I] 編號重覆, 請換一個編號 !!!!")
            If Para = "QTAD" Then MsgBox("報價單號重覆, 請換一個編號 !!!!")
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
        End If
    End Sub

    ''' <summary>
    ''' Looks up the customer named in Text31 and copies its stored defaults into the entry boxes.
    ''' </summary>
    Public Sub CstmListChk()
        Conn = New Connection
        Rs = New Recordset
        Mdb = OCstmDir & "CSTMLIST.MDB;"
        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs.CursorLocation = CursorLocationEnum.adUseServer
        SqlString = "CSTMLIST"
        Rs.Open(SqlString, Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' Requery refreshes the rows before the index is set and the seek runs.
        Rs.Requery()
        Rs.Index = "SNME"
        Rs.Seek(Trim(Text31.Text), SeekEnum.adSeekFirstEQ)
        If Not (Rs.EOF) Then
            ' Null fields in the matched row are replaced with "" or 0 and saved with Update, so
            ' the Text assignments below never receive DBNull; this also changes the stored
            ' customer row.
            For I As Integer = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(I).Value) Then
                    If Rs.Fields(I).Type = 202 Then
                        Rs.Fields(I).Value = ""
                    Else : Rs.Fields(I).Value = 0
                    End If
                End If
            Next I
            Rs.Update()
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
            ' Each pair of name or address parts is joined with no separator between them.
            Text316.Text = Rs.Fields("NAMEA").Value & Rs.Fields("NAMEB").Value
            Text317.Text = Rs.Fields("ADDA").Value & Rs.Fields("ADDB").Value
            Text318.Text = Rs.Fields("ADDC").Value & Rs.Fields("ADDD").Value
        Else : Text321.Text = ""
            Text322.Text = ""
            Text323.Text = ""
            Text324.Text = ""
            Text325.Text = ""
            Text326.Text = ""
            Text327.Text = ""
            Text328.Text = ""
            Text329.Text = ""
            Text330.Text = ""
        End If
        ' The recordset and connection are closed on both branches before the method returns.
        Rs.Close()
        Conn.Close()
    End Sub
End Class
