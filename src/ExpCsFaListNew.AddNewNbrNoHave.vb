' Clones an existing item row in the Rs8 recordset under a new number. The source row is found by
' seeking ExpTableStru.ONBR on the NBR index. Its column values are buffered in the shared T3xt3
' array. A blank row is then added and saved, and the buffered values are written over it, with
' FCTY, NBR and OURNBR taken from ExpTableStru.MFA, MNBR and OON instead of the source. Rs8 must
' already be open on a recordset that supports Index and Seek, and T3xt3 must allow indexes up to
' 30; when no row matches ONBR nothing is written.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

#Region "Sub AddNewNbrNoHave"
    Public Sub AddNewNbrNoHave()
        ' Requery first so that Seek sees the current table contents, including rows added by
        ' earlier calls.
        Rs8.Requery()
        ' Seek searches on whichever Index is current, so NBR has to be selected before the call.
        Rs8.Index = "NBR"
        Rs8.Seek(ExpTableStru.ONBR, ADODB.SeekEnum.adSeekFirstEQ)
        ' With adSeekFirstEQ the recordset ends at EOF when no row equals ONBR, and the whole copy
        ' is skipped.
        If Not Rs8.EOF Then
            T3xt3(0) = ExpTableStru.MNBR
            T3xt3(1) = ExpTableStru.OON
            ' Null columns are buffered as "", so the later CStr tests can treat null and empty
            ' alike; slot 24 is never filled or read.
            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then T3xt3(2) = Rs8.Fields("FCTYNBR").Value Else T3xt3(2) = ""
            If Not IsDBNull(Rs8.Fields("BRAND").Value) Then T3xt3(3) = Rs8.Fields("BRAND").Value Else T3xt3(3) = ""
            If Not IsDBNull(Rs8.Fields("MODELA").Value) Then T3xt3(4) = Rs8.Fields("MODELA").Value Else T3xt3(4) = ""
            If Not IsDBNull(Rs8.Fields("MODELB").Value) Then T3xt3(5) = Rs8.Fields("MODELB").Value Else T3xt3(5) = ""
            If Not IsDBNull(Rs8.Fields("YEA").Value) Then T3xt3(6) = Rs8.Fields("YEA").Value Else T3xt3(6) = ""
            If Not IsDBNull(Rs8.Fields("DES1").Value) Then T3xt3(7) = Rs8.Fields("DES1").Value Else T3xt3(7) = ""
            If Not IsDBNull(Rs8.Fields("DES2").Value) Then T3xt3(8) = Rs8.Fields("DES2").Value Else T3xt3(8) = ""
            If Not IsDBNull(Rs8.Fields("DES3").Value) Then T3xt3(9) = Rs8.Fields("DES3").Value Else T3xt3(9) = ""
            If Not IsDBNull(Rs8.Fields("DES4").Value) Then T3xt3(10) = Rs8.Fields("DES4").Value Else T3xt3(10) = ""
            If Not IsDBNull(Rs8.Fields("DES5").Value) Then T3xt3(11) = Rs8.Fields("DES5").Value Else T3xt3(11) = ""
            If Not IsDBNull(Rs8.Fields("DES6").Value) Then T3xt3(12) = Rs8.Fields("DES6").Value Else T3xt3(12) = ""
            If Not IsDBNull(Rs8.Fields("DES7").Value) Then T3xt3(13) = Rs8.Fields("DES7").Value Else T3xt3(13) = ""
            If Not IsDBNull(Rs8.Fields("DES8").Value) Then T3xt3(14) = Rs8.Fields("DES8").Value Else T3xt3(14) = ""
            If Not IsDBNull(Rs8.Fields("DES9").Value) Then T3xt3(15) = Rs8.Fields("DES9").Value Else T3xt3(15) = ""
            If Not IsDBNull(Rs8.Fields("DES10").Value) Then T3xt3(16) = Rs8.Fields("DES10").Value Else T3xt3(16) = ""
            If Not IsDBNull(Rs8.Fields("UNIT").Value) Then T3xt3(17) = Rs8.Fields("UNIT").Value Else T3xt3(17) = ""
            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) Then T3xt3(18) = Rs8.Fields("NOWPRC").Value Else T3xt3(18) = ""
            If Not IsDBNull(Rs8.Fields("QNTY").Value) Then T3xt3(19) = Rs8.Fields("QNTY").Value Else T3xt3(19) = ""
            If Not IsDBNull(Rs8.Fields("PACK").Value) Then T3xt3(20) = Rs8.Fields("PACK").Value Else T3xt3(20) = ""
            If Not IsDBNull(Rs8.Fields("NW").Value) Then T3xt3(21) = Rs8.Fields("NW").Value Else T3xt3(21) = ""
            If Not IsDBNull(Rs8.Fields("GW").Value) Then T3xt3(22) = Rs8.Fields("GW").Value Else T3xt3(22) = ""
            If Not IsDBNull(Rs8.Fields("MEA").Value) Then T3xt3(23) = Rs8.Fields("MEA").Value Else T3xt3(23) = ""
            ' 12/30/1899 is the value a zero converts to as a date, which is what the default fill
            ' below leaves in date columns. So a PDTE still holding that default is buffered as ""
            ' and treated as no date.
            If Not IsDBNull(Rs8.Fields("PDTE").Value) AndAlso Rs8.Fields("PDTE").Value <> #12/30/1899# Then T3xt3(25) = Rs8.Fields("PDTE").Value Else T3xt3(25) = ""
            If Not IsDBNull(Rs8.Fields("HIPRC").Value) Then T3xt3(26) = Rs8.Fields("HIPRC").Value Else T3xt3(26) = ""
            If Not IsDBNull(Rs8.Fields("HDTE").Value) AndAlso Rs8.Fields("HDTE").Value <> #12/30/1899# Then T3xt3(27) = Rs8.Fields("HDTE").Value Else T3xt3(27) = ""
            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) Then T3xt3(28) = Rs8.Fields("BSTPRC").Value Else T3xt3(28) = ""
            If Not IsDBNull(Rs8.Fields("LDTE").Value) AndAlso Rs8.Fields("LDTE").Value <> #12/30/1899# Then T3xt3(29) = Rs8.Fields("LDTE").Value Else T3xt3(29) = ""
            If Not IsDBNull(Rs8.Fields("SASONBR").Value) Then T3xt3(30) = Rs8.Fields("SASONBR").Value Else T3xt3(30) = ""

            ' AddNew moves off the source row, which is why every needed value was copied into
            ' T3xt3 beforehand.
            Rs8.AddNew()
            For YdD As Integer = 0 To Rs8.Fields.Count - 1
                ' Every column of the new row gets a non-null default: "" for adVarWChar columns
                ' and 0 for all other types. This covers columns the code below never assigns.
                If Rs8.Fields(YdD).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs8.Fields(YdD).Value = ""
                Else
                    Rs8.Fields(YdD).Value = 0
                End If
            Next

            ' The blank row is saved first and stays current, so the assignments below edit it and
            ' the second Update commits them.
            Rs8.Update()

            Rs8.Fields("FCTY").Value = ExpTableStru.MFA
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
            ' Empty buffered numbers and dates are skipped, so the column keeps its 0 default
            ' instead of being assigned "".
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
            ' Unlike the numeric and date columns above, SASONBR is assigned even when empty,
            ' receiving "" when the source value was null.
            Rs8.Fields("SASONBR").Value = T3xt3(30)
            Rs8.Update()
        End If
    End Sub
#End Region
End Class
