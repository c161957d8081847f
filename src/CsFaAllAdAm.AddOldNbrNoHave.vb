' Copies one item record of a per-factory Access table into a new record under a different number,
' and opens that table. ConnFctyTbl opens the Jet database named after MFA in OFctyDir and loads
' TABLE1 into Rs8 as a server-side, table-direct recordset. AddOldNbrNoHave needs Rs8 opened that
' way so that it can use Index and Seek. It finds the row keyed by MNBR and stages its columns in
' the shared T3xt3 array. It then appends a row that takes ONBR as its NBR, OON as its OURNBR and
' MFA as its FCTY.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADOX
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when no row has NBR equal to MNBR. The values go through T3xt3 because AddNew
    ''' moves the current record off the source row, so every value must be read before that call.
    ''' Slot 24 of T3xt3 is never filled or read here.
    ''' </summary>
    Public Sub AddOldNbrNoHave()

        ' Requery refreshes Rs8 so that rows added since it was opened, including copies made by
        ' earlier calls, can be found by Seek.
        Rs8.Requery()

        ' Seek matches MNBR against the index named here, so it must be set before the Seek.
        Rs8.Index="NBR"
      
        Rs8.Seek(MNBR)
        ' When no key matches, Seek leaves the recordset at EOF.
        If Not Rs8.EOF Then

            ' The copy's NBR and OURNBR come from ONBR and OON, not from the source row.
            T3xt3(0) = ONBR
            T3xt3(1) = OON

            ' A Null column is staged as "". Further down, "" means the value is left at its
            ' default instead of being written.
            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                T3xt3(2) = Rs8.Fields("FCTYNBR").Value
            Else
                T3xt3(2) = ""
            End If
            If Not IsDBNull(Rs8.Fields("BRAND").Value) Then
                T3xt3(3) = Rs8.Fields("BRAND").Value
            Else
                T3xt3(3) = ""
            End If
            If Not IsDBNull(Rs8.Fields("MODELA").Value) Then
                T3xt3(4) = Rs8.Fields("MODELA").Value
            Else
                T3xt3(4) = ""
            End If
            If Not IsDBNull(Rs8.Fields("MODELB").Value) Then
                T3xt3(5) = Rs8.Fields("MODELB").Value
            Else
                T3xt3(5) = ""
            End If
            If Not IsDBNull(Rs8.Fields("YEA").Value) Then
                T3xt3(6) = Rs8.Fields("YEA").Value
            Else
                T3xt3(6) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES1").Value) Then
                T3xt3(7) = Rs8.Fields("DES1").Value
            Else
                T3xt3(7) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES2").Value) Then
                T3xt3(8) = Rs8.Fields("DES2").Value
            Else
                T3xt3(8) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES3").Value) Then
                T3xt3(9) = Rs8.Fields("DES3").Value
            Else
                T3xt3(9) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES4").Value) Then
                T3xt3(10) = Rs8.Fields("DES4").Value
            Else
                T3xt3(10) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES5").Value) Then
                T3xt3(11) = Rs8.Fields("DES5").Value
            Else
                T3xt3(11) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES6").Value) Then
                T3xt3(12) = Rs8.Fields("DES6").Value
            Else
                T3xt3(12) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES7").Value) Then
                T3xt3(13) = Rs8.Fields("DES7").Value
            Else
                T3xt3(13) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES8").Value) Then
                T3xt3(14) = Rs8.Fields("DES8").Value
            Else
                T3xt3(14) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES9").Value) Then
                T3xt3(15) = Rs8.Fields("DES9").Value
            Else
                T3xt3(15) = ""
            End If
            If Not IsDBNull(Rs8.Fields("DES10").Value) Then
                T3xt3(16) = Rs8.Fields("DES10").Value
            Else
                T3xt3(16) = ""
            End If
            If Not IsDBNull(Rs8.Fields("UNIT").Value) Then
                T3xt3(17) = Rs8.Fields("UNIT").Value
            Else
                T3xt3(17) = ""
            End If
            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) Then
                T3xt3(18) = Rs8.Fields("NOWPRC").Value
            Else
                T3xt3(18) = ""
            End If
            If Not IsDBNull(Rs8.Fields("QNTY").Value) Then
                T3xt3(19) = Rs8.Fields("QNTY").Value
            Else
                T3xt3(19) = ""
            End If
            If Not IsDBNull(Rs8.Fields("PACK").Value) Then
                T3xt3(20) = Rs8.Fields("PACK").Value
            Else
                T3xt3(20) = ""
            End If
            If Not IsDBNull(Rs8.Fields("NW").Value) Then
                T3xt3(21) = Rs8.Fields("NW").Value
            Else
                T3xt3(21) = ""
            End If
            If Not IsDBNull(Rs8.Fields("GW").Value) Then
                T3xt3(22) = Rs8.Fields("GW").Value
            Else
                T3xt3(22) = ""
            End If
            If Not IsDBNull(Rs8.Fields("MEA").Value) Then
                T3xt3(23) = Rs8.Fields("MEA").Value
            Else
                T3xt3(23) = ""
            End If


            ' 12/30/1899 is how a stored 0 reads back in a date column. New rows get 0 in every
            ' non-text column, so a date that was never set shows up as this value, and here it is
            ' treated as empty. For example, a copy made with no PDTE keeps PDTE at 0, and copying
            ' that copy again stages PDTE as "".
            If Not IsDBNull(Rs8.Fields("PDTE").Value) AndAlso Rs8.Fields("PDTE").Value <> #12/30/1899# Then
                T3xt3(25) = Rs8.Fields("PDTE").Value
            Else
                T3xt3(25) = ""
            End If
            If Not IsDBNull(Rs8.Fields("HIPRC").Value) Then
                T3xt3(26) = Rs8.Fields("HIPRC").Value
            Else
                T3xt3(26) = ""
            End If
            If Not IsDBNull(Rs8.Fields("HDTE").Value) AndAlso Rs8.Fields("HDTE").Value <> #12/30/1899# Then
                T3xt3(27) = Rs8.Fields("HDTE").Value
            Else
                T3xt3(27) = ""
            End If
            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) Then
                T3xt3(28) = Rs8.Fields("BSTPRC").Value
            Else
                T3xt3(28) = ""
            End If
            If Not IsDBNull(Rs8.Fields("LDTE").Value) AndAlso Rs8.Fields("LDTE").Value <> #12/30/1899# Then
                T3xt3(29) = Rs8.Fields("LDTE").Value
            Else
                T3xt3(29) = ""
            End If

            If Not IsDBNull(Rs8.Fields("SASONBR").Value) Then
                T3xt3(30) = Rs8.Fields("SASONBR").Value                                 '92/08/04
            Else
                T3xt3(30) = ""                                          '92/08/04
            End If


            ' AddNew makes the new row current, so from here on Rs8.Fields refers to it and not to
            ' the source row.
            Rs8.AddNew()

            ' Every column gets a value: type 202 columns get "" and all others get 0. Numeric and
            ' date columns that are not filled in below therefore end up as 0, not Null.
            For I As Integer = 0 To Rs8.Fields.Count - 1
                If Rs8.Fields(I).Type = 202 Then    '202=ADOX.DataTypeEnum.adVarWChar
                    Rs8.Fields(I).Value = ""
                Else
                    Rs8.Fields(I).Value = 0
                End If
            Next I
            ' This Update saves the defaulted row. The assignments that follow edit that same
            ' current row, and the second Update writes them.
            Rs8.Update()
            ' MFA is the factory whose database ConnFctyTbl opened.
            Rs8.Fields("FCTY").Value = MFA
            Rs8.Fields("NBR").Value = T3xt3(0)
            Rs8.Fields("OURNBR").Value = T3xt3(1)
            Rs8.Fields("FCTYNBR").Value = T3xt3(2)
            Rs8.Fields("BRAND").Value = T3xt3(3)
            Rs8.Fields("MODELA").Value = T3xt3(4)
            Rs8.Fields("MODELB").Value = T3xt3(5)
            Rs8.Fields("YEA").Value = T3xt3(6)
            Rs8.Fields("DES1").Value = T3xt3(7)
            Rs8.Fields("DES2").Value = T3xt3(8)
            Rs8.Fields("DES3").Value = T3xt3(9)
            Rs8.Fields("DES4").Value = T3xt3(10)
            Rs8.Fields("DES5").Value = T3xt3(11)
            Rs8.Fields("DES6").Value = T3xt3(12)
            Rs8.Fields("DES7").Value = T3xt3(13)
            Rs8.Fields("DES8").Value = T3xt3(14)
            Rs8.Fields("DES9").Value = T3xt3(15)
            Rs8.Fields("DES10").Value = T3xt3(16)
            Rs8.Fields("UNIT").Value = T3xt3(17)
            ' Numeric and date columns are assigned only when the staged value is not "", and
            ' skipped ones keep the 0 from the loop. For example, a source QNTY of Null is staged
            ' as "", so the copy's QNTY stays 0.
            If CStr(T3xt3(18)) <> "" Then Rs8.Fields("NOWPRC").Value = T3xt3(18)
            If CStr(T3xt3(19)) <> "" Then Rs8.Fields("QNTY").Value = T3xt3(19)
            If CStr(T3xt3(20)) <> "" Then Rs8.Fields("PACK").Value = T3xt3(20)
            If CStr(T3xt3(21)) <> "" Then Rs8.Fields("NW").Value = T3xt3(21)
            If CStr(T3xt3(22)) <> "" Then Rs8.Fields("GW").Value = T3xt3(22)
            If CStr(T3xt3(23)) <> "" Then Rs8.Fields("MEA").Value = T3xt3(23)

            If CStr(T3xt3(25)) <> "" Then Rs8.Fields("PDTE").Value = T3xt3(25)
            If CStr(T3xt3(26)) <> "" Then Rs8.Fields("HIPRC").Value = T3xt3(26)
            If CStr(T3xt3(27)) <> "" Then Rs8.Fields("HDTE").Value = T3xt3(27)
            If CStr(T3xt3(28)) <> "" Then Rs8.Fields("BSTPRC").Value = T3xt3(28)
            If CStr(T3xt3(29)) <> "" Then Rs8.Fields("LDTE").Value = T3xt3(29)
            ' SASONBR is assigned whether or not it is empty, so a Null source becomes "".
            Rs8.Fields("SASONBR").Value = T3xt3(30)                                     '92/08/04
            ' Commits the copied values to the row that was saved with defaults above.
            Rs8.Update()
        End If

    End Sub

    Public Sub ConnFctyTbl()
        ' Each call creates a new connection and recordset, replacing whatever Conn8 and Rs8 held
        ' before.
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        ' The trailing semicolon in Mdb8 ends the Data Source part, so the password clause can
        ' follow it directly.
        Mdb8 = OFctyDir & MFA & ".MDB;"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' 2 is adUseServer, and Seek and Index work only with a server-side cursor.
        Rs8.CursorLocation = 2
        SqlString8 = "TABLE1"
        Rs8.Index ="NBR"
        ' 1 is adOpenKeyset, 3 is adLockOptimistic and 512 is adCmdTableDirect. TABLE1 opens as a
        ' whole table, which together with the server cursor lets AddOldNbrNoHave use Seek.
        ' Optimistic locking allows the AddNew and Update calls.
        Rs8.Open(SqlString8, Conn8, 1, 3, 512)
        ' RsOp8 becomes "Y" only after Open returns without error, marking Rs8 as open.
        RsOp8 = "Y"
    End Sub

End Class
