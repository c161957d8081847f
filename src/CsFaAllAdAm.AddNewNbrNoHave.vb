' Copies one order row, found in Rs8 by ExpTableStru.ONBR, into a new Rs8 row keyed by
' ExpTableStru.MNBR. The row is first buffered in the shared ExpOdrToHistory.T3xt3 array. Then a
' blank row is added and committed with defaults, and the buffered values are written onto it with
' a second Update. When no row matches ONBR, nothing is read or written.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits Form

    '加入新單號的ODR沒有資料   20170720
    Sub AddNewNbrNoHave()
        '依訂單號請求出本公司進貨序號資料
        Rs8.Requery()
        ' Seek searches on the index currently set, so the NBR index must be chosen before the
        ' call.
        Rs8.Index = "NBR"
        ' adSeekFirstEQ stops at the first row whose NBR equals ONBR, so if several rows share
        ' that number, only that first one is copied.
        Rs8.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            ' The whole source row must be buffered before AddNew, because after AddNew Rs8.Fields
            ' refers to the new blank row and not to the found one. Slots 0 and 1 take the new
            ' number and OON rather than source columns.
            ExpOdrToHistory.T3xt3(0) = ExpTableStru.MNBR
            ExpOdrToHistory.T3xt3(1) = ExpTableStru.OON
            ' Each null column is buffered as an empty string, which later tells the write-back
            ' step to keep the placeholder default.
            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then ExpOdrToHistory.T3xt3(2) = Rs8.Fields("FCTYNBR").Value Else ExpOdrToHistory.T3xt3(2) = ""
            If Not IsDBNull(Rs8.Fields("BRAND").Value) Then ExpOdrToHistory.T3xt3(3) = Rs8.Fields("BRAND").Value Else ExpOdrToHistory.T3xt3(3) = ""
            If Not IsDBNull(Rs8.Fields("MODELA").Value) Then ExpOdrToHistory.T3xt3(4) = Rs8.Fields("MODELA").Value Else ExpOdrToHistory.T3xt3(4) = ""
            If Not IsDBNull(Rs8.Fields("MODELB").Value) Then ExpOdrToHistory.T3xt3(5) = Rs8.Fields("MODELB").Value Else ExpOdrToHistory.T3xt3(5) = ""
            If Not IsDBNull(Rs8.Fields("YEA").Value) Then ExpOdrToHistory.T3xt3(6) = Rs8.Fields("YEA").Value Else ExpOdrToHistory.T3xt3(6) = ""
            If Not IsDBNull(Rs8.Fields("DES1").Value) Then ExpOdrToHistory.T3xt3(7) = Rs8.Fields("DES1").Value Else ExpOdrToHistory.T3xt3(7) = ""
            If Not IsDBNull(Rs8.Fields("DES2").Value) Then ExpOdrToHistory.T3xt3(8) = Rs8.Fields("DES2").Value Else ExpOdrToHistory.T3xt3(8) = ""
            If Not IsDBNull(Rs8.Fields("DES3").Value) Then ExpOdrToHistory.T3xt3(9) = Rs8.Fields("DES3").Value Else ExpOdrToHistory.T3xt3(9) = ""
            If Not IsDBNull(Rs8.Fields("DES4").Value) Then ExpOdrToHistory.T3xt3(10) = Rs8.Fields("DES4").Value Else ExpOdrToHistory.T3xt3(10) = ""
            If Not IsDBNull(Rs8.Fields("DES5").Value) Then ExpOdrToHistory.T3xt3(11) = Rs8.Fields("DES5").Value Else ExpOdrToHistory.T3xt3(11) = ""
            If Not IsDBNull(Rs8.Fields("DES6").Value) Then ExpOdrToHistory.T3xt3(12) = Rs8.Fields("DES6").Value Else ExpOdrToHistory.T3xt3(12) = ""
            If Not IsDBNull(Rs8.Fields("DES7").Value) Then ExpOdrToHistory.T3xt3(13) = Rs8.Fields("DES7").Value Else ExpOdrToHistory.T3xt3(13) = ""
            If Not IsDBNull(Rs8.Fields("DES8").Value) Then ExpOdrToHistory.T3xt3(14) = Rs8.Fields("DES8").Value Else ExpOdrToHistory.T3xt3(14) = ""
            If Not IsDBNull(Rs8.Fields("DES9").Value) Then ExpOdrToHistory.T3xt3(15) = Rs8.Fields("DES9").Value Else ExpOdrToHistory.T3xt3(15) = ""
            If Not IsDBNull(Rs8.Fields("DES10").Value) Then ExpOdrToHistory.T3xt3(16) = Rs8.Fields("DES10").Value Else ExpOdrToHistory.T3xt3(16) = ""
            If Not IsDBNull(Rs8.Fields("UNIT").Value) Then ExpOdrToHistory.T3xt3(17) = Rs8.Fields("UNIT").Value Else ExpOdrToHistory.T3xt3(17) = ""
            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) Then ExpOdrToHistory.T3xt3(18) = Rs8.Fields("NOWPRC").Value Else ExpOdrToHistory.T3xt3(18) = ""
            If Not IsDBNull(Rs8.Fields("QNTY").Value) Then ExpOdrToHistory.T3xt3(19) = Rs8.Fields("QNTY").Value Else ExpOdrToHistory.T3xt3(19) = ""
            If Not IsDBNull(Rs8.Fields("PACK").Value) Then ExpOdrToHistory.T3xt3(20) = Rs8.Fields("PACK").Value Else ExpOdrToHistory.T3xt3(20) = ""
            If Not IsDBNull(Rs8.Fields("NW").Value) Then ExpOdrToHistory.T3xt3(21) = Rs8.Fields("NW").Value Else ExpOdrToHistory.T3xt3(21) = ""
            If Not IsDBNull(Rs8.Fields("GW").Value) Then ExpOdrToHistory.T3xt3(22) = Rs8.Fields("GW").Value Else ExpOdrToHistory.T3xt3(22) = ""
            If Not IsDBNull(Rs8.Fields("MEA").Value) Then ExpOdrToHistory.T3xt3(23) = Rs8.Fields("MEA").Value Else ExpOdrToHistory.T3xt3(23) = ""
            ' 12/30/1899 is day zero of the OLE Automation date scale, which is what a date column
            ' set to 0 reads back as, so it is treated as no date. Slot 24 is neither filled nor
            ' read in this method.
            If (Not IsDBNull(Rs8.Fields("PDTE").Value)) AndAlso (Rs8.Fields("PDTE").Value <> #12/30/1899#) Then ExpOdrToHistory.T3xt3(25) = Rs8.Fields("PDTE").Value Else ExpOdrToHistory.T3xt3(25) = ""
            If Not IsDBNull(Rs8.Fields("HIPRC").Value) Then ExpOdrToHistory.T3xt3(26) = Rs8.Fields("HIPRC").Value Else ExpOdrToHistory.T3xt3(26) = ""
            If (Not IsDBNull(Rs8.Fields("HDTE").Value)) AndAlso (Rs8.Fields("HDTE").Value <> #12/30/1899#) Then ExpOdrToHistory.T3xt3(27) = Rs8.Fields("HDTE").Value Else ExpOdrToHistory.T3xt3(27) = ""
            If Not IsDBNull(Rs8.Fields("BSTPRC").Value) Then ExpOdrToHistory.T3xt3(28) = Rs8.Fields("BSTPRC").Value Else ExpOdrToHistory.T3xt3(28) = ""
            If (Not IsDBNull(Rs8.Fields("LDTE").Value)) AndAlso (Rs8.Fields("LDTE").Value <> #12/30/1899#) Then ExpOdrToHistory.T3xt3(29) = Rs8.Fields("LDTE").Value Else ExpOdrToHistory.T3xt3(29) = ""
            If Not IsDBNull(Rs8.Fields("SASONBR").Value) Then ExpOdrToHistory.T3xt3(30) = Rs8.Fields("SASONBR").Value Else ExpOdrToHistory.T3xt3(30) = ""
            ' Fields of type 202 (adVarWChar) get an empty string and all other fields get 0, so
            ' the first Update commits a row with no null columns.
            Rs8.AddNew()
            For XI As Integer = 0 To Rs8.Fields.Count - 1
                If Rs8.Fields.Item(XI).Type = 202 Then
                    Rs8.Fields.Item(XI).Value = ""
                Else
                    Rs8.Fields.Item(XI).Value = 0
                End If
            Next
            ' After this Update the new row stays current, so the assignments below edit it rather
            ' than the source row.
            Rs8.Update()
            ' The factory is taken from ExpTableStru.MFA and not from the source row.
            Rs8.Fields("FCTY").Value = ExpTableStru.MFA
            ' NBR gets the new number from slot 0. The copy therefore sits under MNBR while the
            ' source row keeps ONBR.
            Rs8.Fields("NBR").Value = ExpOdrToHistory.T3xt3(0)
            Rs8.Fields("OURNBR").Value = ExpOdrToHistory.T3xt3(1)
            Rs8.Fields("FCTYNBR").Value = ExpOdrToHistory.T3xt3(2)
            Rs8.Fields("BRAND").Value = ExpOdrToHistory.T3xt3(3)
            Rs8.Fields("MODELA").Value = ExpOdrToHistory.T3xt3(4)
            Rs8.Fields("MODELB").Value = ExpOdrToHistory.T3xt3(5)
            Rs8.Fields("YEA").Value = ExpOdrToHistory.T3xt3(6)
            Rs8.Fields("DES1").Value = ExpOdrToHistory.T3xt3(7)
            Rs8.Fields("DES2").Value = ExpOdrToHistory.T3xt3(8)
            Rs8.Fields("DES3").Value = ExpOdrToHistory.T3xt3(9)
            Rs8.Fields("DES4").Value = ExpOdrToHistory.T3xt3(10)
            Rs8.Fields("DES5").Value = ExpOdrToHistory.T3xt3(11)
            Rs8.Fields("DES6").Value = ExpOdrToHistory.T3xt3(12)
            Rs8.Fields("DES7").Value = ExpOdrToHistory.T3xt3(13)
            Rs8.Fields("DES8").Value = ExpOdrToHistory.T3xt3(14)
            Rs8.Fields("DES9").Value = ExpOdrToHistory.T3xt3(15)
            Rs8.Fields("DES10").Value = ExpOdrToHistory.T3xt3(16)
            Rs8.Fields("UNIT").Value = ExpOdrToHistory.T3xt3(17)
            ' Numeric and date columns are assigned only when their slot is non-empty. For
            ' example, a null NOWPRC buffered as "" skips this line, so the column keeps the
            ' placeholder 0. A PDTE of 12/30/1899 likewise stays 0, which reads back as the same
            ' date.
            If CStr(ExpOdrToHistory.T3xt3(18)) <> "" Then Rs8.Fields("NOWPRC").Value = ExpOdrToHistory.T3xt3(18)
            If CStr(ExpOdrToHistory.T3xt3(19)) <> "" Then Rs8.Fields("QNTY").Value = ExpOdrToHistory.T3xt3(19)
            If CStr(ExpOdrToHistory.T3xt3(20)) <> "" Then Rs8.Fields("PACK").Value = ExpOdrToHistory.T3xt3(20)
            If CStr(ExpOdrToHistory.T3xt3(21)) <> "" Then Rs8.Fields("NW").Value = ExpOdrToHistory.T3xt3(21)
            If CStr(ExpOdrToHistory.T3xt3(22)) <> "" Then Rs8.Fields("GW").Value = ExpOdrToHistory.T3xt3(22)
            If CStr(ExpOdrToHistory.T3xt3(23)) <> "" Then Rs8.Fields("MEA").Value = ExpOdrToHistory.T3xt3(23)
            If CStr(ExpOdrToHistory.T3xt3(25)) <> "" Then Rs8.Fields("PDTE").Value = ExpOdrToHistory.T3xt3(25)
            If CStr(ExpOdrToHistory.T3xt3(26)) <> "" Then Rs8.Fields("HIPRC").Value = ExpOdrToHistory.T3xt3(26)
            If CStr(ExpOdrToHistory.T3xt3(27)) <> "" Then Rs8.Fields("HDTE").Value = ExpOdrToHistory.T3xt3(27)
            If CStr(ExpOdrToHistory.T3xt3(28)) <> "" Then Rs8.Fields("BSTPRC").Value = ExpOdrToHistory.T3xt3(28)
            If CStr(ExpOdrToHistory.T3xt3(29)) <> "" Then Rs8.Fields("LDTE").Value = ExpOdrToHistory.T3xt3(29)
            ' SASONBR is written unconditionally, so a null source value is stored as an empty
            ' string.
            Rs8.Fields("SASONBR").Value = ExpOdrToHistory.T3xt3(30)
            ' The second Update persists the copied values over the placeholder row committed
            ' earlier.
            Rs8.Update()
        End If
    End Sub
End Class
