' Prepares the data behind the export print button, choosing a path by the print form code in
' ExpTableStru.PRTFORM. The three ORIGE forms only fetch the factory's unique number from the
' factory group database into Text830, then set OTEXPN and call PkInRcdChk. Every other form first
' calls OpenPimore2File. SO and INSU forms then look up the factory header and the customer name
' and address into form-level fields and call SoInsDataChk. Any remaining form goes straight to
' PkInRcdChk. Each lookup opens and closes its own Jet connection within the click.
Imports ADODB
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Company header lines built from the factory record; declared As Object but only ever given
    ''' strings here, and OURADD2 is only ever set to "" in this handler.
    ''' </summary>
    Dim OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL As Object
    ''' <summary>
    ''' Set to "Y" only when the INSU path finds the PI record and fills the term boxes.
    ''' </summary>
    Dim PDetail As String
    ''' <summary>
    ''' Customer name and the two address lines, each made of two trimmed fields joined by a space.
    ''' </summary>
    Dim ENNAM As String
    Dim ENADA As String
    Dim ENADB As String
    ''' <summary>
    ''' Factory unique number, set only on the INSU path; the SO path leaves whatever an earlier
    ''' click stored.
    ''' </summary>
    Dim MUNI As String

    ''' <summary>
    ''' Every path ends in exactly one of PkInRcdChk or SoInsDataChk, after the fields they may need
    ''' have been refreshed.
    ''' </summary>
    Private Sub CmdPrtSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtSend.Click
        ControlHide()
        ' Cleared on every click, so a stale "Y" from an earlier INSU print cannot survive into a
        ' different form.
        PDetail = ""

        ' The three ORIGE forms skip OpenPimore2File and the customer lookup entirely.
        If ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Or ExpTableStru.PRTFORM = "ORIGEN" Then
            If ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
                If Trim(Text50.Text) <> "" Then
                    Call AdoFaList()
                    ' OperDir is expected to end in a path separator. The trailing semicolon
                    ' closes the Data Source part so the password part can follow directly.
                    Mdb8 = OperDir & "MFAGROUP.MDB;"
                    Conn8 = New ADODB.Connection
                    Rs8 = New ADODB.Recordset
                    Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs8.CursorType = CursorTypeEnum.adOpenKeyset
                    Rs8.LockType = LockTypeEnum.adLockOptimistic
                    Rs8.ActiveConnection = Conn8
                    ' Single quotes are doubled so a code such as O'K becomes 'O''K' and stays
                    ' inside the SQL literal.
                    Rs8.Source = "SELECT * FROM FCTYLIST WHERE CODE= '" & Replace(Trim(Text50.Text), "'", "''") & "' ORDER BY CODE"
                    Rs8.Open()

                    ' A keyset cursor reports a real count, so above zero means a match; only the
                    ' first row's UNINBR is copied.
                    If Rs8.RecordCount > 0 Then
                        'FILTER DATA PROC
                        Text830.Text = Rs8.Fields("UNINBR").Value
                    Else
                        'ERROR DATA PROC
                        Text830.Text = ""
                    End If
                    Rs8.Close()
                    Conn8.Close()
                Else
                    ' A blank factory code empties Text830 rather than keeping the value from a
                    ' previous print.
                    Text830.Text = ""
                End If

                ' OTEXPN is set to "1" before PkInRcdChk here and in the direct print branch
                ' alike.
                OTEXPN = "1"
                Call PkInRcdChk()
            End If
        Else

            ' The INSU branch seeks in Rs20 without opening it in this handler, so Rs20 must
            ' already be open when that branch runs.
            Call OpenPimore2File()

            '----------------------------------------------------------------------
            If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
                If Trim(Text50.Text) <> "" Then
                    Call AdoFaList()
                    Mdb8 = OFctyDir & "FCTYLIST.MDB;"
                    SqlString8 = "FCTYLIST"
                    Conn8 = New ADODB.Connection
                    Rs8 = New ADODB.Recordset
                    Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs8.CursorLocation = CursorLocationEnum.adUseServer
                    ' Seek works only on a server-side cursor over a table opened with
                    ' adCmdTableDirect and an index chosen; CODE is the factory code index.
                    Rs8.Index = "CODE"
                    Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp8 = "Y"
                    Rs8.Requery()
                    ' The index is assigned again after Requery so the Seek below still searches
                    ' by CODE.
                    Rs8.Index = "CODE"
                    Rs8.Seek(Trim(Text50.Text))
                    ' Seek leaves the recordset at EOF when no key matches, which sends a missing
                    ' factory to the branch that empties every header field.
                    If Not Rs8.EOF Then
                        If Trim(Rs8.Fields("NAME").Value) <> "" Then
                            OURCO = Trim(Rs8.Fields("NAME").Value)
                        Else
                            OURCO = ""
                        End If
                        If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                            ' ADD1 and ADD2 are joined with no separator, so "12 MAIN ST" and
                            ' "UNIT 3" give "12 MAIN STUNIT 3". A blank ADD1 empties the address
                            ' even when ADD2 has text.
                            OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                        Else
                            OURADD1 = ""
                        End If
                        If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                            ' The label is added only when a value exists, so a blank phone gives
                            ' "" rather than a bare "TEL: ".
                            OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                        Else
                            OURTEL = ""
                        End If
                        If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                            OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                        Else
                            OURFAX = ""
                        End If
                        If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                            OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                        Else
                            OUREMAIL = ""
                        End If
                    Else
                        OURCO = ""
                        OURADD1 = ""
                        OURADD2 = ""
                        OURTEL = ""
                        OURFAX = ""
                        OUREMAIL = ""
                    End If
                    Rs8.Close()
                    Conn8.Close()
                    ' RsOp8 reads "Y" while Rs8 is open and returns to "N" once it is closed.
                    RsOp8 = "N"
                Else
                    ' A blank factory code box clears the same fields as a missing record, so
                    ' values from an earlier click do not carry over.
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                End If
                '********************************************
                If Trim(Text51.Text) <> "" Then
                    ' The customer is found through the SNME index, keyed by the trimmed text of
                    ' Text51.
                    Call AdoCstmList()
                    Mdb18 = OCstmDir & "CSTMLIST.MDB;"
                    SqlString18 = "CSTMLIST"
                    Conn18 = New ADODB.Connection
                    Rs18 = New ADODB.Recordset
                    Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs18.CursorLocation = CursorLocationEnum.adUseServer
                    Rs18.Index = "SNME"
                    Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp18 = "Y"
                    Rs18.Requery()
                    Rs18.Index = "SNME"
                    Rs18.Seek(Trim(Text51.Text))
                    If Not Rs18.EOF Then
                        ' Pairs are joined by one space even when one half is blank, so NAMEA
                        ' "ACME" with an empty NAMEB gives "ACME ".
                        ENNAM = Trim(Rs18.Fields("NAMEA").Value) & " " & Trim(Rs18.Fields("NAMEB").Value)
                        ENADA = Trim(Rs18.Fields("ADDA").Value) & " " & Trim(Rs18.Fields("ADDB").Value)
                        ENADB = Trim(Rs18.Fields("ADDC").Value) & " " & Trim(Rs18.Fields("ADDD").Value)
                    Else
                        ENNAM = ""
                        ENADA = ""
                        ENADB = ""
                    End If
                    Rs18.Close()
                    Conn18.Close()
                    RsOp18 = "N"
                Else
                    ENNAM = ""
                    ENADA = ""
                    ENADB = ""
                End If
                ' Called after both lookups whether or not either one found a record; missing data
                ' reaches it as empty strings.
                Call SoInsDataChk()
                '***********************************************************************************************
            ElseIf ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
                ' This lookup repeats the SO one field for field, and also keeps UNINBR in MUNI.
                If Trim(Text50.Text) <> "" Then
                    Call AdoFaList()
                    Mdb8 = OFctyDir & "FCTYLIST.MDB;"
                    SqlString8 = "FCTYLIST"
                    Conn8 = New ADODB.Connection
                    Rs8 = New ADODB.Recordset
                    Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs8.CursorLocation = CursorLocationEnum.adUseServer
                    Rs8.Index = "CODE"
                    Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp8 = "Y"
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek(Trim(Text50.Text))
                    If Not Rs8.EOF Then
                        If Trim(Rs8.Fields("NAME").Value) <> "" Then
                            OURCO = Trim(Rs8.Fields("NAME").Value)
                        Else
                            OURCO = ""
                        End If
                        If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                            OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                        Else
                            OURADD1 = ""
                        End If
                        If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                            OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                        Else
                            OURTEL = ""
                        End If
                        If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                            OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                        Else
                            OURFAX = ""
                        End If
                        If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                            OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                        Else
                            OUREMAIL = ""
                        End If
                        ' Only the INSU path sets MUNI, and it clears MUNI when the factory is
                        ' missing or the code is blank.
                        MUNI = Trim(Rs8.Fields("UNINBR").Value)
                    Else
                        OURCO = ""
                        OURADD1 = ""
                        OURADD2 = ""
                        OURTEL = ""
                        OURFAX = ""
                        OUREMAIL = ""
                        MUNI = ""
                    End If
                    Rs8.Close()
                    Conn8.Close()
                    RsOp8 = "N"
                Else
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                    MUNI = ""
                End If
                '********************************************
                If Trim(Text51.Text) <> "" Then
                    Call AdoCstmList()
                    Mdb18 = OCstmDir & "CSTMLIST.MDB;"
                    SqlString18 = "CSTMLIST"
                    Conn18 = New ADODB.Connection
                    Rs18 = New ADODB.Recordset
                    Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs18.CursorLocation = CursorLocationEnum.adUseServer
                    Rs18.Index = "SNME"
                    Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp18 = "Y"
                    Rs18.Requery()
                    Rs18.Index = "SNME"
                    Rs18.Seek(Trim(Text51.Text))
                    If Not Rs18.EOF Then
                        ENNAM = Trim(Rs18.Fields("NAMEA").Value) & " " & Trim(Rs18.Fields("NAMEB").Value)
                        ENADA = Trim(Rs18.Fields("ADDA").Value) & " " & Trim(Rs18.Fields("ADDB").Value)
                        ENADB = Trim(Rs18.Fields("ADDC").Value) & " " & Trim(Rs18.Fields("ADDD").Value)
                        ' Text80 mirrors the combined customer name and is emptied whenever ENNAM
                        ' is.
                        Text80.Text = ENNAM
                    Else
                        ENNAM = ""
                        ENADA = ""
                        ENADB = ""
                        Text80.Text = ""
                    End If
                    Rs18.Close()
                    Conn18.Close()
                    RsOp18 = "N"
                Else
                    ENNAM = ""
                    ENADA = ""
                    ENADB = ""
                    Text80.Text = ""
                End If
                ' The payment terms are loaded only when a PI number is entered.
                If Trim(Text52.Text) <> "" Then
                    Rs20.Requery()
                    Rs20.Index = "PINUMBER"
                    ' The Seek key is the trimmed PI number, matched through the PINUMBER index of
                    ' the already open Rs20.
                    Rs20.Seek(Trim(Text52.Text))
                    If Not Rs20.EOF Then
                        ' ITRM0 through ITRM9 fill Text832 through Text841 in order. When no PI
                        ' record matches, the boxes keep their old contents and PDetail stays "".
                        Text832.Text = Rs20.Fields("ITRM0").Value '220126
                        Text833.Text = Rs20.Fields("ITRM1").Value
                        Text834.Text = Rs20.Fields("ITRM2").Value
                        Text835.Text = Rs20.Fields("ITRM3").Value
                        Text836.Text = Rs20.Fields("ITRM4").Value
                        Text837.Text = Rs20.Fields("ITRM5").Value
                        Text838.Text = Rs20.Fields("ITRM6").Value
                        Text839.Text = Rs20.Fields("ITRM7").Value
                        Text840.Text = Rs20.Fields("ITRM8").Value
                        Text841.Text = Rs20.Fields("ITRM9").Value
                        PDetail = "Y"
                    End If
                End If
                ' Reached after the terms step whether or not a PI record was found, with PDetail
                ' telling which case applied.
                Call SoInsDataChk()
                '***********************************************************************************************
            Else 'DIRECT PRINT #########
                ' Every form not handled above gets the same OTEXPN value and call as the ORIGE
                ' forms, but only after OpenPimore2File has run.
                OTEXPN = "1"
                Call PkInRcdChk()
            End If
        End If
    End Sub

End Class
