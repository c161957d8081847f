' Copies one product row inside a per-factory Jet table, and opens the connection to that table.
' ConnFctyTbl opens the database file chosen by MFA, sets up Rs8 on TABLE1 and sets RsOp8. It must
' run before AddOldNbrNoHave, because that method seeks on Rs8 by the NBR index. AddOldNbrNoHave
' finds the row whose NBR equals MNBR and fills its null fields. If ONBR is set, it then stages
' the row's values in T3xt3 and appends them as a new row keyed by ONBR, with OURNBR taken from
' OON.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs8 must already be open as ConnFctyTbl leaves it. If no row matches MNBR, nothing is
    ''' changed.
    ''' </summary>
    Public Sub AddOldNbrNoHave()
        Dim K As Integer

        ' Requery refetches the table, so the seek also sees rows saved since Rs8 was opened,
        ' including copies added by earlier calls.
        Rs8.Requery()
        Rs8.Index = "NBR"
        ' When Seek finds no match, the cursor is left at EOF, and the EOF test below skips all
        ' work.
        Rs8.Seek(MNBR)
        If Rs8.EOF = False Then
            ' Every null field of the found row becomes "" if it is adVarWChar and 0 for any other
            ' type. Each change is saved at once by its own Update. For example, a null BRAND text
            ' field and a null NW number field are stored as "" and 0.
            For K = 0 To Rs8.Fields.Count - 1
                If IsDBNull(Rs8.Fields(K).Value) Then
                    If Rs8.Fields(K).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs8.Fields(K).Value = ""
                    Else
                        Rs8.Fields(K).Value = 0
                    End If
                    Rs8.Update()
                End If
            Next
            ' No copy is made when ONBR equals Nothing. Only the null fill above is kept.
            If ONBR = Nothing Then
            Else
                ' Slot 0 holds the new key and slot 1 the new OURNBR. Slots 2 to 23 and 25 to 30
                ' mirror the source fields in the order they are written back below. Slot 24 is
                ' not used.
                T3xt3(0) = ONBR
                T3xt3(1) = OON
                ' A null source value is staged as "". The empty-string tests further down use
                ' this to decide which fields to leave at their default.
                If IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                    T3xt3(2) = ""
                Else
                    T3xt3(2) = Rs8.Fields("FCTYNBR").Value
                End If
                If IsDBNull(Rs8.Fields("BRAND").Value) Then
                    T3xt3(3) = ""
                Else
                    T3xt3(3) = Rs8.Fields("BRAND").Value
                End If
                If IsDBNull(Rs8.Fields("MODELA").Value) Then
                    T3xt3(4) = ""
                Else
                    T3xt3(4) = Rs8.Fields("MODELA").Value
                End If
                If IsDBNull(Rs8.Fields("MODELB").Value) Then
                    T3xt3(5) = ""
                Else
                    T3xt3(5) = Rs8.Fields("MODELB").Value
                End If
                If IsDBNull(Rs8.Fields("YEA").Value) Then
                    T3xt3(6) = ""
                Else
                    T3xt3(6) = Rs8.Fields("YEA").Value
                End If
                If IsDBNull(Rs8.Fields("DES1").Value) Then
                    T3xt3(7) = ""
                Else
                    T3xt3(7) = Rs8.Fields("DES1").Value
                End If
                If IsDBNull(Rs8.Fields("DES2").Value) Then
                    T3xt3(8) = ""
                Else
                    T3xt3(8) = Rs8.Fields("DES2").Value
                End If
                If IsDBNull(Rs8.Fields("DES3").Value) Then
                    T3xt3(9) = ""
                Else
                    T3xt3(9) = Rs8.Fields("DES3").Value
                End If
                If IsDBNull(Rs8.Fields("DES4").Value) Then
                    T3xt3(10) = ""
                Else
                    T3xt3(10) = Rs8.Fields("DES4").Value
                End If
                If IsDBNull(Rs8.Fields("DES5").Value) Then
                    T3xt3(11) = ""
                Else
                    T3xt3(11) = Rs8.Fields("DES5").Value
                End If
                If IsDBNull(Rs8.Fields("DES6").Value) Then
                    T3xt3(12) = ""
                Else
                    T3xt3(12) = Rs8.Fields("DES6").Value
                End If
                If IsDBNull(Rs8.Fields("DES7").Value) Then
                    T3xt3(13) = ""
                Else
                    T3xt3(13) = Rs8.Fields("DES7").Value
                End If
                If IsDBNull(Rs8.Fields("DES8").Value) Then
                    T3xt3(14) = ""
                Else
                    T3xt3(14) = Rs8.Fields("DES8").Value
                End If
                If IsDBNull(Rs8.Fields("DES9").Value) Then
                    T3xt3(15) = ""
                Else
                    T3xt3(15) = Rs8.Fields("DES9").Value
                End If
                If IsDBNull(Rs8.Fields("DES10").Value) Then
                    T3xt3(16) = ""
                Else
                    T3xt3(16) = Rs8.Fields("DES10").Value
                End If
                If IsDBNull(Rs8.Fields("UNIT").Value) Then
                    T3xt3(17) = ""
                Else
                    T3xt3(17) = Rs8.Fields("UNIT").Value
                End If
                If IsDBNull(Rs8.Fields("NOWPRC").Value) Then
                    T3xt3(18) = ""
                Else
                    T3xt3(18) = Rs8.Fields("NOWPRC").Value
                End If
                If IsDBNull(Rs8.Fields("QNTY").Value) Then
                    T3xt3(19) = ""
                Else
                    T3xt3(19) = Rs8.Fields("QNTY").Value
                End If
                If IsDBNull(Rs8.Fields("PACK").Value) Then
                    T3xt3(20) = ""
                Else
                    T3xt3(20) = Rs8.Fields("PACK").Value
                End If
                If IsDBNull(Rs8.Fields("NW").Value) Then
                    T3xt3(21) = ""
                Else
                    T3xt3(21) = Rs8.Fields("NW").Value
                End If
                If IsDBNull(Rs8.Fields("GW").Value) Then
                    T3xt3(22) = ""
                Else
                    T3xt3(22) = Rs8.Fields("GW").Value
                End If
                If IsDBNull(Rs8.Fields("MEA").Value) Then
                    T3xt3(23) = ""
                Else
                    T3xt3(23) = Rs8.Fields("MEA").Value
                End If
                ' A date of 1/1/1900 counts as unset and is held as an empty string, the same as a
                ' null. An unset date is not written, so the copy keeps its zero default.
                If Not IsDBNull(Rs8.Fields("PDTE").Value) AndAlso Rs8.Fields("PDTE").Value <> #1/1/1900# Then
                    T3xt3(25) = Rs8.Fields("PDTE").Value
                Else
                    T3xt3(25) = ""
                End If
                If IsDBNull(Rs8.Fields("HIPRC").Value) Then
                    T3xt3(26) = ""
                Else
                    T3xt3(26) = Rs8.Fields("HIPRC").Value
                End If
                ' HDTE and LDTE below follow the same 1/1/1900 rule as PDTE.
                If Not IsDBNull(Rs8.Fields("HDTE").Value) AndAlso Rs8.Fields("HDTE").Value <> #1/1/1900# Then
                    T3xt3(27) = Rs8.Fields("HDTE").Value
                Else
                    T3xt3(27) = ""
                End If
                If IsDBNull(Rs8.Fields("BSTPRC").Value) Then
                    T3xt3(28) = ""
                Else
                    T3xt3(28) = Rs8.Fields("BSTPRC").Value
                End If
                If Not IsDBNull(Rs8.Fields("LDTE").Value) AndAlso Rs8.Fields("LDTE").Value <> #1/1/1900# Then
                    T3xt3(29) = Rs8.Fields("LDTE").Value
                Else
                    T3xt3(29) = ""
                End If
                If IsDBNull(Rs8.Fields("SASONBR").Value) Then
                    T3xt3(30) = ""
                Else
                    T3xt3(30) = Rs8.Fields("SASONBR").Value
                End If
                ' The new row first gets "" in each adVarWChar field and 0 in every other field,
                ' and is saved blank. Any field not set afterwards keeps that default. After
                ' Update the new row stays current, so the assignments below edit it.
                Rs8.AddNew()
                For K = 0 To Rs8.Fields.Count - 1
                    If Rs8.Fields(K).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs8.Fields(K).Value = ""
                    Else
                        Rs8.Fields(K).Value = 0
                    End If
                Next
                Rs8.Update()
                ' FCTY receives MFA, the same value ConnFctyTbl used to pick the database file.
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
                ' A numeric or date field is assigned only when its slot is not "". With an empty
                ' slot, the field keeps the 0 written into the blank row instead of receiving a
                ' string.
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
                ' SASONBR is written without the empty check, so a null source arrives here as "".
                ' The second Update saves all the assignments made since the blank row was stored.
                Rs8.Fields("SASONBR").Value = T3xt3(30)
                Rs8.Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fields Conn8, Rs8 and Mdb8 are replaced with new objects on each call.
    ''' </summary>
    Public Sub ConnFctyTbl()
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        ' Mdb8 ends with ";", which ends the Data Source part of the connection string built on
        ' the next line. For example, OFctyDir "C:\F\" and MFA "A1" give "C:\F\A1.MDB;".
        Mdb8 = OFctyDir + MFA + ".MDB;"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side cursor is needed for the Index property and Seek used by AddOldNbrNoHave.
        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString8 = "TABLE1"
        ' Setting Index before Open selects the NBR index, which AddOldNbrNoHave sets again before
        ' each seek.
        Rs8.Index = "NBR"
        ' adCmdTableDirect opens TABLE1 as a whole table, which Seek requires. The keyset cursor
        ' with optimistic locking allows AddNew and Update.
        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' RsOp8 becomes "Y" only after both Open calls return. If either one raises, RsOp8 keeps
        ' its earlier value.
        RsOp8 = "Y"
    End Sub
End Class
