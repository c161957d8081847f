' Fills the current row of an ADODB recordset with voucher amounts taken from shared variables,
' then commits it. CacSAR2 writes to RS32 and CacSAR12 writes to RS33, using the same steps. Each
' method fills empty fields, copies order, advance and discount values, and works out a discount
' plus a percentage-based net, tax and invoice amount. It then builds posting keys from
' MAdoOdrAcntAPARDate and calls Update. The caller must position the recordset on an editable row
' and set SAMT, UNIP, PREO, MODNT and ARMOD.MtaxAR beforehand; both methods round the shared SAMT
' in place.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

#Region "Cac Voucher"
    Sub CacSAR2()
        Dim f As Integer
        Dim DSCNTAMT As Object

        ' Walks every field of the current record; where the null check matches, wide-text
        ' (adVarWChar) fields get an empty string and every other type gets 0.
        For f = 0 To RS32.Fields.Count - 1
            If IsDBNull(RS32.Fields(f)) Then
                If RS32.Fields(f).Type = ADODB.DataTypeEnum.adVarWChar Then
                    RS32.Fields(f).Value = ""
                Else
                    RS32.Fields(f).Value = 0
                End If
            Else
            End If
        Next

        RS32.Fields("ACCT4").Value = "2211"
        RS32.Fields("PINUMBER").Value = OPKPI
        RS32.Fields("CODE").Value = MADOPIMORETLE
        RS32.Fields("SNME").Value = ""
        RS32.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        ' SAMT is overwritten with its two-decimal value, so the discount and UN amounts below
        ' start from the same rounded figure stored in PSHAMT; the change persists for whatever
        ' runs next.
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        RS32.Fields("PKODR").Value = PPINO
        RS32.Fields("PKNO").Value = OPKBT
        RS32.Fields("ADVAMT").Value = MADV
        RS32.Fields("ADVREST").Value = MADR
        RS32.Fields("ADVUSED").Value = MADU
        RS32.Fields("ODRAMT").Value = MODAM
        RS32.Fields("NETAMT").Value = MODNE
        RS32.Fields("DSCNT").Value = MODNT
        RS32.Fields("DSCNTAMT").Value = MODDA
        RS32.Fields("ODRNBR").Value = MODNB
        ' Discount is SAMT times MODNT over 100, rounded to cents; SAMT 1000 with MODNT 5 gives
        ' 50.00, and the same number is kept in DSCNTAMT for the UN amounts.
        RS32.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))
        DSCNTAMT = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))

        ' If TFRMRK is null, it is set to empty and the UN amounts are computed. If it is exactly
        ' "N " (with a trailing space), the UN fields are left untouched. Otherwise they are
        ' computed only when UNNETAMT is still empty or zero, or, if it is already filled, when
        ' the trimmed PREO is Y or y.
        If Not IsDBNull(RS32.Fields("TFRMRK").Value) Then
            If RS32.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(RS32.Fields("UNNETAMT").Value) Or RS32.Fields("UNNETAMT").Value = 0 Then
                    RS32.Fields("UNPCNT").Value = UNIP
                    ' Net is (SAMT minus discount) times UNIP over 100; with 1000, 50 and UNIP 20
                    ' this is 190.00. Tax is that net times ARMOD.MtaxAR, and UNINVAMT adds the
                    ' two separately rounded values, so it matches UNNETAMT plus UNTAXAMT as
                    ' stored.
                    RS32.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DSCNTAMT) * UNIP) / 100, "#########0.00"))
                    RS32.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                    RS32.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100), "#########0.00")) + CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                Else 'PRINT DUP
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        RS32.Fields("UNPCNT").Value = UNIP
                        RS32.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DSCNTAMT) * UNIP) / 100, "#########0.00"))
                        RS32.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                        RS32.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100), "#########0.00")) + CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                    End If
                End If
            End If
        Else
            ' A null TFRMRK becomes an empty string, so a later call on the same row takes the
            ' non-null branch and only recomputes when UNNETAMT is zero or PREO asks for it.
            RS32.Fields("TFRMRK").Value = ""
            RS32.Fields("UNPCNT").Value = UNIP
            RS32.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DSCNTAMT) * UNIP) / 100, "#########0.00"))
            RS32.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
            RS32.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100), "#########0.00")) + CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
        End If

        ' UNINVAMTARNO and ARDATEPOSINO both get the eight-digit yyyyMMdd form of
        ' MAdoOdrAcntAPARDate followed by UNINVAMTARFOUR, trimmed; ARDATEPOSI keeps only the
        ' trimmed UNINVAMTARFOUR.
        RS32.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & RS32.Fields("UNINVAMTARFOUR").Value)
        RS32.Fields("ARDATE").Value = MAdoOdrAcntAPARDate
        RS32.Fields("ARDATEPOSI").Value = Trim(RS32.Fields("UNINVAMTARFOUR").Value)
        RS32.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & RS32.Fields("UNINVAMTARFOUR").Value)
        ' ARDATEP and ARDATEA are set to the OLE Automation zero date instead of being left null.
        RS32.Fields("ARDATEP").Value = #12/30/1899#
        RS32.Fields("ARDATEA").Value = #12/30/1899#
        RS32.Fields("NRNO").Value = ""
        RS32.Fields("BANKAC").Value = ""
        ' Commits the edited current row; nothing here catches a provider error, so one would
        ' reach the caller as an exception.
        RS32.Update()

    End Sub
    ''' <summary>
    ''' Same steps as CacSAR2 applied to RS33; a change to the calculation or field list has to be
    ''' made in both methods to keep the two recordsets consistent.
    ''' </summary>
    Sub CacSAR12()
        Dim f As Integer
        Dim DSCNTAMT As Object

        For f = 0 To RS33.Fields.Count - 1
            If IsDBNull(RS33.Fields(f)) Then
                If RS33.Fields(f).Type = ADODB.DataTypeEnum.adVarWChar Then
                    RS33.Fields(f).Value = ""
                Else
                    RS33.Fields(f).Value = 0
                End If
            Else
            End If
        Next

        RS33.Fields("ACCT4").Value = "2211"
        RS33.Fields("PINUMBER").Value = OPKPI
        RS33.Fields("CODE").Value = MADOPIMORETLE
        RS33.Fields("SNME").Value = ""
        RS33.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        ' Rounds the shared SAMT again; when CacSAR2 has already run, SAMT is at two decimals and
        ' the value does not change.
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        RS33.Fields("PKODR").Value = PPINO
        RS33.Fields("PKNO").Value = OPKBT
        RS33.Fields("ADVAMT").Value = MADV
        RS33.Fields("ADVREST").Value = MADR
        RS33.Fields("ADVUSED").Value = MADU
        RS33.Fields("ODRAMT").Value = MODAM
        RS33.Fields("NETAMT").Value = MODNE
        RS33.Fields("DSCNT").Value = MODNT
        RS33.Fields("DSCNTAMT").Value = MODDA
        RS33.Fields("ODRNBR").Value = MODNB
        RS33.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))
        DSCNTAMT = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))

        If Not IsDBNull(RS33.Fields("TFRMRK").Value) Then
            ' As in CacSAR2, only a TFRMRK of exactly "N " skips the UN amounts; a filled UNNETAMT
            ' is recomputed only when PREO is Y or y.
            If RS33.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(RS33.Fields("UNNETAMT").Value) Or RS33.Fields("UNNETAMT").Value = 0 Then
                    RS33.Fields("UNPCNT").Value = UNIP
                    RS33.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DSCNTAMT) * UNIP) / 100, "#########0.00"))
                    RS33.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                    RS33.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100), "#########0.00")) + CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                Else 'PRINT DUP
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        RS33.Fields("UNPCNT").Value = UNIP
                        RS33.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DSCNTAMT) * UNIP) / 100, "#########0.00"))
                        RS33.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                        RS33.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100), "#########0.00")) + CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
                    End If
                End If
            End If
        Else
            RS33.Fields("TFRMRK").Value = ""
            RS33.Fields("UNPCNT").Value = UNIP
            RS33.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DSCNTAMT) * UNIP) / 100, "#########0.00"))
            RS33.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
            RS33.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100), "#########0.00")) + CDbl(Format((((SAMT - DSCNTAMT) * UNIP) / 100) * ARMOD.MtaxAR, "#########0.00"))
        End If

        ' Key built the same way as for RS32, from the date in yyyyMMdd form followed by this
        ' row's UNINVAMTARFOUR.
        RS33.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & RS33.Fields("UNINVAMTARFOUR").Value)
        RS33.Fields("ARDATE").Value = MAdoOdrAcntAPARDate
        RS33.Fields("ARDATEPOSI").Value = Trim(RS33.Fields("UNINVAMTARFOUR").Value)
        RS33.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & RS33.Fields("UNINVAMTARFOUR").Value)
        RS33.Fields("ARDATEP").Value = #12/30/1899#
        RS33.Fields("ARDATEA").Value = #12/30/1899#
        RS33.Fields("NRNO").Value = ""
        RS33.Fields("BANKAC").Value = ""
        ' Commits RS33's current row with all the values set above.
        RS33.Update()

    End Sub
#End Region
End Class
