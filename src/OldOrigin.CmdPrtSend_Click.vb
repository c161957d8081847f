' Gathers header data for the print/send step, chosen by the PRTFORM code. ORIGEB, ORIGEC and
' ORIGEN fill Text830 with the factory's UNINBR, then set OTEXPN and call PkInRcdChk. SO/CMBSO and
' INSU/CMBINSU look up the factory by CODE and the customer by SNME, keep the formatted text in
' form-level fields, then call SoInsDataChk. INSU forms also fill Text80 and the ten ITRM boxes
' from Rs20, which must already be open because it is only requeried here. Any other code runs
' OpenPimore2File and then takes the PkInRcdChk path.
Imports adodb
Imports VB = Microsoft.VisualBasic
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Factory contact lines for the SO and INSU forms. They are reset on every lookup, so no value
    ''' survives from an earlier factory. OURADD2 is only ever cleared here; both address fields end
    ''' up joined in OURADD1.
    ''' </summary>
    Dim OTEXPN, OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL As Object
    ''' <summary>
    ''' Cleared on each click and set to "Y" only when the INSU branch finds the PI record in Rs20.
    ''' </summary>
    Dim PDetail As String
    ''' <summary>
    ''' Customer name and two address lines, each built from two trimmed fields joined by a space.
    ''' MUNI is filled only on the INSU path.
    ''' </summary>
    Dim ENNAM, ENADA, ENADB, MUNI As String

    Private Sub CmdPrtSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtSend.Click
        ' Runs before any lookup, so controls are hidden whichever branch follows.
        Call ControlHide()
        ' Without this reset, a "Y" from an earlier INSU print would carry into this click.
        PDetail = ""
        If (PRTFORM = "ORIGEB") Or (PRTFORM = "ORIGEC") Or (PRTFORM = "ORIGEN") Then
            ' Repeats the outer test with the same three codes, so this body always runs when the
            ' outer branch is taken.
            If (PRTFORM = "ORIGEN") Or (PRTFORM = "ORIGEB") Or (PRTFORM = "ORIGEC") Then
                If Not Trim(Text50.Text) = "" Then
                    Call AdoFaList()
                    ' The ORIGE lookup reads FCTYLIST from MFAGROUP.MDB under OperDir, unlike the
                    ' SO/INSU branches, which use FCTYLIST.MDB under OFctyDir.
                    Mdb8 = OperDir + "MFAGROUP.MDB;"
                    Conn8 = New ADODB.Connection
                    Rs8 = New ADODB.Recordset
                    ' Mdb8 ends in ";", which separates the Data Source value from the password
                    ' key in the built connection string.
                    Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + "Jet OLEDB:Database Password=" + PSWD + ";")
                    ' The table-direct open is closed at once; the recordset is then reopened on
                    ' the filtered SQL below using the same connection.
                    Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    Rs8.Close()
                    Rs8.ActiveConnection = Conn8
                    ' Single quotes are doubled so the code stays inside the literal, e.g. O'K
                    ' becomes 'O''K'.
                    Rs8.Source = "SELECT * FROM FCTYLIST WHERE CODE= '" + Replace(Trim(Text50.Text), "'", "''") + "' ORDER BY CODE"
                    Rs8.Open()
                    ' A keyset cursor reports a real RecordCount, so any match fills Text830 from
                    ' the first row, and no match blanks it.
                    If Rs8.RecordCount > 0 Then
                        Text830.Text = Rs8.Fields("UNINBR").Value
                    Else
                        Text830.Text = ""
                    End If
                    Rs8.Close()
                    Conn8.Close()
                Else
                    Text830.Text = ""
                End If
            End If
            ' The ORIGE forms and the fallback branch both set OTEXPN to "1" before PkInRcdChk.
            OTEXPN = "1"
            Call PkInRcdChk()
        Else
            ' Runs for every code outside the ORIGE group, before the SO/INSU test, so the
            ' fallback branch also gets it.
            Call OpenPimore2File()
            If (PRTFORM = "SO") Or (PRTFORM = "CMBSO") Then
                If Not Trim(Text50.Text) = "" Then
                    Call AdoFaList()
                    Mdb8 = OFctyDir + "FCTYLIST.MDB;"
                    SqlString8 = "FCTYLIST"
                    Conn8 = New ADODB.Connection
                    Rs8 = New ADODB.Recordset
                    Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + "Jet OLEDB:Database Password=" + PSWD + ";")
                    ' A server-side, table-direct recordset is needed for Index and Seek. Seek
                    ' positions on the first CODE match and leaves EOF true when there is none.
                    Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs8.Index = "CODE"
                    Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ' RsOp8 flags the factory recordset as open while it is in use, and is set
                    ' back to "N" once it is closed.
                    RsOp8 = "Y"
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek(Trim(Text50.Text))
                    If Not Rs8.EOF Then
                        ' Each contact field is trimmed and given a label only when it is
                        ' non-blank, e.g. TEL1 " 123 " becomes "TEL: 123", and a blank field
                        ' becomes "".
                        If Not Trim(Rs8.Fields("NAME").Value) = "" Then
                            OURCO = Trim(Rs8.Fields("NAME").Value)
                        Else
                            OURCO = ""
                        End If
                        If Not Trim(Rs8.Fields("ADD1").Value) = "" Then
                            ' ADD2 is appended with no separator and only when ADD1 has text, e.g.
                            ' "12 Main St," + "Town" gives "12 Main St,Town". An ADD2 on its own
                            ' is dropped.
                            OURADD1 = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                        Else
                            OURADD1 = ""
                        End If
                        If Not Trim(Rs8.Fields("TEL1").Value) = "" Then
                            OURTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
                        Else
                            OURTEL = ""
                        End If
                        If Not Trim(Rs8.Fields("FAX1").Value) = "" Then
                            OURFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
                        Else
                            OURFAX = ""
                        End If
                        If Not Trim(Rs8.Fields("EMAIL1").Value) = "" Then
                            OUREMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
                        Else
                            OUREMAIL = ""
                        End If
                    Else
                        ' An unknown factory code clears every contact field, so the print gets no
                        ' stale details.
                        OURCO = ""
                        OURADD1 = ""
                        OURADD2 = ""
                        OURTEL = ""
                        OURFAX = ""
                        OUREMAIL = ""
                    End If
                    Rs8.Close()
                    Conn8.Close()
                    RsOp8 = "N"
                Else
                    ' A blank factory box clears the same fields as a failed seek.
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                End If
                If Not Trim(Text51.Text) = "" Then
                    Call AdoCstmList()
                    Mdb18 = OCstmDir + "CSTMLIST.MDB;"
                    SqlString18 = "CSTMLIST"
                    Conn18 = New ADODB.Connection
                    Rs18 = New ADODB.Recordset
                    Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb18 + "Jet OLEDB:Database Password=" + PSWD + ";")
                    Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    ' The customer table is sought on its SNME index using the trimmed Text51
                    ' value. It follows the same open, requery and seek order as the factory
                    ' lookup.
                    Rs18.Index = "SNME"
                    Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp18 = "Y"
                    Rs18.Requery()
                    Rs18.Index = "SNME"
                    Rs18.Seek(Trim(Text51.Text))
                    If Not Rs18.EOF Then
                        ' Trim applies to each part, not the result, so an empty NAMEB leaves a
                        ' trailing space, e.g. "ABC ".
                        ENNAM = Trim(Rs18.Fields("NAMEA").Value) + " " + Trim(Rs18.Fields("NAMEB").Value)
                        ENADA = Trim(Rs18.Fields("ADDA").Value) + " " + Trim(Rs18.Fields("ADDB").Value)
                        ENADB = Trim(Rs18.Fields("ADDC").Value) + " " + Trim(Rs18.Fields("ADDD").Value)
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
                ' Called only after both the factory and the customer fields have been refreshed.
                Call SoInsDataChk()
            Else
                If (PRTFORM = "INSU") Or (PRTFORM = "CMBINSU") Then
                    If Not Trim(Text50.Text) = "" Then
                        Call AdoFaList()
                        Mdb8 = OFctyDir + "FCTYLIST.MDB;"
                        SqlString8 = "FCTYLIST"
                        Conn8 = New ADODB.Connection
                        Rs8 = New ADODB.Recordset
                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + "Jet OLEDB:Database Password=" + PSWD + ";")
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs8.Index = "CODE"
                        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek(Trim(Text50.Text))
                        If Not Rs8.EOF Then
                            If Not Trim(Rs8.Fields("NAME").Value) = "" Then
                                OURCO = Trim(Rs8.Fields("NAME").Value)
                            Else
                                OURCO = ""
                            End If
                            If Not Trim(Rs8.Fields("ADD1").Value) = "" Then
                                OURADD1 = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                            Else
                                OURADD1 = ""
                            End If
                            If Not Trim(Rs8.Fields("TEL1").Value) = "" Then
                                OURTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
                            Else
                                OURTEL = ""
                            End If
                            If Not Trim(Rs8.Fields("FAX1").Value) = "" Then
                                OURFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
                            Else
                                OURFAX = ""
                            End If
                            If Not Trim(Rs8.Fields("EMAIL1").Value) = "" Then
                                OUREMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
                            Else
                                OUREMAIL = ""
                            End If
                            ' UNINBR is kept only for the INSU forms. It is cleared on a failed
                            ' seek or a blank code.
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
                    If Not Trim(Text51.Text) = "" Then
                        Call AdoCstmList()
                        Mdb18 = OCstmDir + "CSTMLIST.MDB;"
                        SqlString18 = "CSTMLIST"
                        Conn18 = New ADODB.Connection
                        Rs18 = New ADODB.Recordset
                        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb18 + "Jet OLEDB:Database Password=" + PSWD + ";")
                        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs18.Index = "SNME"
                        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp18 = "Y"
                        Rs18.Requery()
                        Rs18.Index = "SNME"
                        Rs18.Seek(Trim(Text51.Text))
                        If Not Rs18.EOF Then
                            ENNAM = Trim(Rs18.Fields("NAMEA").Value) + " " + Trim(Rs18.Fields("NAMEB").Value)
                            ENADA = Trim(Rs18.Fields("ADDA").Value) + " " + Trim(Rs18.Fields("ADDB").Value)
                            ENADB = Trim(Rs18.Fields("ADDC").Value) + " " + Trim(Rs18.Fields("ADDD").Value)
                            ' The INSU path also shows the customer name on the form, and blanks
                            ' it when no customer is found.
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
                    If Not Trim(Text52.Text) = "" Then
                        ' Rs20 is not opened in this handler. It is requeried and re-indexed on
                        ' PINUMBER before seeking the Text52 value.
                        Rs20.Requery()
                        Rs20.Index = "PINUMBER"
                        Rs20.Seek(Trim(Text52.Text))
                        If Not Rs20.EOF Then
                            ' Convert.ToString turns a DBNull item into "", so empty ITRM fields
                            ' give blank boxes rather than an error.
                            Text832.Text = Convert.ToString(Rs20.Fields("ITRM0").Value)
                            Text833.Text = Convert.ToString(Rs20.Fields("ITRM1").Value)
                            Text834.Text = Convert.ToString(Rs20.Fields("ITRM2").Value)
                            Text835.Text = Convert.ToString(Rs20.Fields("ITRM3").Value)
                            Text836.Text = Convert.ToString(Rs20.Fields("ITRM4").Value)
                            Text837.Text = Convert.ToString(Rs20.Fields("ITRM5").Value)
                            Text838.Text = Convert.ToString(Rs20.Fields("ITRM6").Value)
                            Text839.Text = Convert.ToString(Rs20.Fields("ITRM7").Value)
                            Text840.Text = Convert.ToString(Rs20.Fields("ITRM8").Value)
                            Text841.Text = Convert.ToString(Rs20.Fields("ITRM9").Value)
                            ' When the PI is not found, PDetail stays "" and the ITRM boxes keep
                            ' their earlier contents.
                            PDetail = "Y"
                        End If
                    End If
                    Call SoInsDataChk()
                Else
                    ' Codes outside the SO and INSU groups go the same way as the ORIGE forms, but
                    ' skip the Text830 lookup.
                    OTEXPN = "1"
                    Call PkInRcdChk()
                End If
            End If
        End If

    End Sub

End Class
