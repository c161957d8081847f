' Reads the figures for account code ACFA and writes one result row into Rs5, using form-level
' fields to pass values from one step to the next. CacS1 looks up ACFA in Rs8 to get a name and in
' Rs6 to get advance and order figures, storing them in the M-prefixed fields. It defaults missing
' values to 0 or an empty string, and it also backfills a blank name or PKNO into Rs6. CacS2 reads
' those same fields, so its row reflects whatever CacS1 last stored. It rounds SAMT and the stock
' amounts, derives the discount and UN amounts, saves the current Rs5 record, and adds to the
' running totals.
Partial Public Class ExpAcntToExcelRt
    Inherits Form

    Sub CacS1()
        ' Requery refreshes the recordset before each lookup. Index must be set to CODE before
        ' Seek, and EOF afterwards means no record with code ACFA was found.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Not Rs8.EOF Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If

        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ACFA)

        ' When Rs6 has a row for ACFA, each null numeric field becomes 0 and each null or blank
        ' text number becomes an empty string, so CacS2 never copies a null from these fields.
        If Not Rs6.EOF Then
            If (Not IsDBNull(Rs6.Fields("ADVAMT").Value)) Then MADV = Rs6.Fields("ADVAMT").Value Else MADV = 0.0
            If (Not IsDBNull(Rs6.Fields("ADVREST").Value)) Then MADR = Rs6.Fields("ADVREST").Value Else MADR = 0.0
            If (Not IsDBNull(Rs6.Fields("ADVUSED").Value)) Then MADU = Rs6.Fields("ADVUSED").Value Else MADU = 0.0
            If (Not IsDBNull(Rs6.Fields("ODRAMT").Value)) Then MODAM = Rs6.Fields("ODRAMT").Value Else MODAM = 0.0
            If (Not IsDBNull(Rs6.Fields("NETAMT").Value)) Then MODNE = Rs6.Fields("NETAMT").Value Else MODNE = 0.0
            If (Not IsDBNull(Rs6.Fields("DSCNT").Value)) Then MODNT = Rs6.Fields("DSCNT").Value Else MODNT = 0.0
            If (Not IsDBNull(Rs6.Fields("DSCNTAMT").Value)) Then MODDA = Rs6.Fields("DSCNTAMT").Value Else MODDA = 0.0
            If ((Not IsDBNull(Rs6.Fields("ODRNBR").Value)) AndAlso (Trim(Rs6.Fields("ODRNBR").Value) <> "")) Then MODNB = Rs6.Fields("ODRNBR").Value Else MODNB = ""
            ' A missing name or PKNO is written back into Rs6 and saved at once, so this lookup
            ' also changes Rs6.
            If ((IsDBNull(Rs6.Fields("SNME").Value)) OrElse (Trim(Rs6.Fields("SNME").Value) = "")) Then
                Rs6.Fields("SNME").Value = MSINM
                Rs6.Update() : End If
            If ((Not IsDBNull(Rs6.Fields("UNINVNBR").Value)) AndAlso (Trim(Rs6.Fields("UNINVNBR").Value) <> "")) Then MUNIB = Rs6.Fields("UNINVNBR").Value Else MUNIB = ""
            If ((IsDBNull(Rs6.Fields("PKNO").Value)) OrElse (Trim(Rs6.Fields("PKNO").Value) = "")) Then
                Rs6.Fields("PKNO").Value = OPKBT
                Rs6.Update() : End If

        Else
            ' With no Rs6 row, every figure is reset so values from the previous account do not
            ' carry over.
            MADV = 0.0
            MADR = 0.0
            MADU = 0.0
            MODAM = 0.0
            MODNE = 0.0
            MODNT = 0.0
            MODDA = 0.0
            If Rs8.EOF Then MSINM = ""
            MODNB = ""
            MUNIB = ""
        End If

    End Sub

    Sub CacS2()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Not Rs8.EOF Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If

        ' For each field of the current Rs5 record that passes the IsDBNull test, text
        ' (adVarWChar) fields get an empty string and all others get 0.
        For vI As Integer = 0 To Rs5.Fields.Count - 1
            If (IsDBNull(Rs5.Fields(vI))) Then
                If (Rs5.Fields(vI).Type = ADODB.DataTypeEnum.adVarWChar) Then
                    Rs5.Fields(vI).Value = ""
                Else
                    Rs5.Fields(vI).Value = 0 : End If
            End If
        Next

        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        ' Format with "#########0" rounds to a whole number, so 1234.56 becomes 1235. The variable
        ' is rounded too, so the discount and UN amounts below use the same figure.
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0")) : SAMT = CDbl(Format(SAMT, "#########0"))
        Rs5.Fields("PSTKAMT").Value = CDbl(Format(SINSTKAMT, "#########0")) : SINSTKAMT = CDbl(Format(SINSTKAMT, "#########0"))
        Rs5.Fields("STAMT").Value = CDbl(Format(SOUTSTKAMT, "#########0")) : SOUTSTKAMT = CDbl(Format(SOUTSTKAMT, "#########0"))
        Rs5.Fields("PKODR").Value = PPINO
        Rs5.Fields("PKNO").Value = OPKBT
        Rs5.Fields("ADVAMT").Value = MADV
        Rs5.Fields("ADVREST").Value = MADR
        Rs5.Fields("ADVUSED").Value = MADU
        Rs5.Fields("ODRAMT").Value = MODAM
        Rs5.Fields("NETAMT").Value = MODNE
        Rs5.Fields("DSCNT").Value = MODNT
        Rs5.Fields("DSCNTAMT").Value = MODDA
        Rs5.Fields("ODRNBR").Value = MODNB
        Rs5.Fields("UNINVNBR").Value = MUNIB
        ' The discount amount is SAMT times the percentage in MODNT, rounded: SAMT 1000 and MODNT
        ' 10 give 100.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0"))
        Dim MDSRTAMT As Object = CDbl(Format(SAMT * MODNT / 100, "#########0"))

        ' The UN amounts are recomputed when TFRMRK is null or exactly "N " with its trailing
        ' space, and that mark is then cleared. For any other mark they are recomputed only if
        ' UNNETAMT is null or 0, or if PREO is Y or y; otherwise the stored values stay.
        If (Not IsDBNull(Rs5.Fields("TFRMRK").Value)) Then
            If (Rs5.Fields("TFRMRK").Value <> "N ") Then
                If (IsDBNull(Rs5.Fields("UNNETAMT").Value) OrElse (Rs5.Fields("UNNETAMT").Value = 0)) Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' Net is the discounted amount times UNIP percent, tax is 5% of that, and the
                    ' invoice amount is their rounded sum: SAMT 1000, discount 100 and UNIP 20
                    ' give 180, 9 and 189.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))
                Else
                    If ((Trim(PREO) = "Y") Or (Trim(PREO) = "y")) Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))
                    End If
                End If
            Else
                Rs5.Fields("TFRMRK").Value = ""
                Rs5.Fields("UNPCNT").Value = UNIP
                Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0"))
                Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))
                Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))
            End If

        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MDSRTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - MDSRTAMT) * UNIP) / 100) * 0.05, "#########0"))

        End If

        Rs5.Update()
        ' The totals add the values saved in the record, including amounts the branch above left
        ' unchanged.
        AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
        AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
        AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value

    End Sub

End Class
