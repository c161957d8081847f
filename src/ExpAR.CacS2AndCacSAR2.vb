' Builds and saves one receivable row from form-level order, advance and discount values. CacS2
' writes to Rs5 after refreshing and seeking Rs8, and CacSAR2 writes the same fields to Rs12. Each
' copies the order values, computes a discount amount from SAMT and MODNT, and then, depending on
' TFRMRK, UNNETAMT and PREO, computes a percentage-based net, tax and invoice amount. Both
' reassign SAMT to its two-decimal rounded value, so the form keeps the rounded amount after
' either call. The target recordset must already be on the row to write, because each routine ends
' with Update.
Imports ADODB

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    Sub CacS2()
        ' Requery refreshes Rs8 before the lookup, and Index must be set to CODE before Seek can
        ' search that index for ACFA.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            MSINM = ""
        Else
            MSINM = ""
        End If
        Dim DQTY As Object
        Dim di As Integer
        For di = 0 To Rs5.Fields.Count - 1
            If IsDBNull(Rs5.Fields(di)) = True Then
                If Rs5.Fields(di).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs5.Fields(di).Value = ""
                Else
                    Rs5.Fields(di).Value = 0
                End If
            End If
        Next
        Rs5.Fields("ACCT4").Value = "1211"
        Rs5.Fields("PINUMBER").Value = OPKPI
        Rs5.Fields("CODE").Value = MADOPIMORETLE
        Rs5.Fields("SNME").Value = ""
        ' Formatting with "#########0.00" and converting back rounds to two decimals, so 1234.567
        ' becomes "1234.57" and then 1234.57. SAMT is replaced by the rounded value so that every
        ' later percentage uses the same base as PSHAMT.
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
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
        ' The discount is MODNT percent of the rounded SAMT: SAMT 1000 with MODNT 5 gives 50.00.
        ' DQTY keeps the same value so the net base below is SAMT minus DQTY.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))
        DQTY = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))

        ' A non-null TFRMRK equal to "N " (N followed by a space) leaves the UN fields untouched.
        ' Any other non-null value fills them when UNNETAMT is null or zero, or when PREO trims to
        ' Y or y, which overwrites an existing amount. A null TFRMRK is set to "" and the amounts
        ' are always filled.
        If IsDBNull(Rs5.Fields("TFRMRK").Value) <> True Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) Or Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' With SAMT 1000, DQTY 50 and UNIP 10, UNNETAMT is 95.00. MtaxAR is used as a
                    ' plain multiplier, not divided by 100, so 0.05 gives UNTAXAMT 4.75. UNINVAMT
                    ' is the sum of the two values after each is rounded separately, here 99.75.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))

                    End If
                End If
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))

        End If


        ' The number is the AR date as eight digits (yyyyMMdd) followed by the row's existing
        ' UNINVAMTARFOUR text, so a suffix of 0001 yields twelve characters. ARDATEPOSINO below
        ' repeats the same value.
        Rs5.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs5.Fields("ARDATE").Value = MAdoOdrAcntARARDate
        Rs5.Fields("ARDATEPOSI").Value = Trim(Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs5.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        ' #12/30/1899# is day zero of the OLE Automation date scale, which is what a zero date
        ' value maps to in ADO.
        Rs5.Fields("ARDATEP").Value = #12/30/1899#
        Rs5.Fields("ARDATEA").Value = #12/30/1899#
        Rs5.Fields("NRNO").Value = ""
        Rs5.Fields("BANKAC").Value = ""
        ' Update commits every assignment above to Rs5's current row in one step. This routine has
        ' no handler here, so an ADO error raised by the provider leaves the method at this call.
        Rs5.Update()

    End Sub


    ''' <summary>
    ''' Fills Rs12's current row with the same fields and formulas as CacS2 does for Rs5, without
    ''' the Rs8 lookup.
    ''' </summary>
    Public Sub CacSAR2()
        Dim DQTY As Object
        Dim di As Integer


        For di = 0 To Rs12.Fields.Count - 1
            If IsDBNull(Rs12.Fields(di)) = True Then
                If Rs12.Fields(di).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs12.Fields(di).Value = ""
                Else
                    Rs12.Fields(di).Value = 0
                End If
            End If

        Next
        Rs12.Fields("ACCT4").Value = "1211"
        Rs12.Fields("PINUMBER").Value = OPKPI
        Rs12.Fields("CODE").Value = MADOPIMORETLE
        Rs12.Fields("SNME").Value = ""
        Rs12.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        Rs12.Fields("PKODR").Value = PPINO
        Rs12.Fields("PKNO").Value = OPKBT
        Rs12.Fields("ADVAMT").Value = MADV
        Rs12.Fields("ADVREST").Value = MADR
        Rs12.Fields("ADVUSED").Value = MADU
        Rs12.Fields("ODRAMT").Value = MODAM
        Rs12.Fields("NETAMT").Value = MODNE
        Rs12.Fields("DSCNT").Value = MODNT
        Rs12.Fields("DSCNTAMT").Value = MODDA
        Rs12.Fields("ODRNBR").Value = MODNB
        ' Uses the same formula as the discount in CacS2, so with SAMT 1000 and MODNT 5, both
        ' PDCNTAMT and DQTY are 50.00.
        Rs12.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))
        DQTY = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))

        ' The same three outcomes apply as in CacS2: "N " skips, other values fill when UNNETAMT
        ' is null or zero or PREO is Y/y, and null is reset to "" and always filled.
        If IsDBNull(Rs12.Fields("TFRMRK").Value) <> True Then
            If Rs12.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs12.Fields("UNNETAMT").Value) Or Rs12.Fields("UNNETAMT").Value = 0 Then
                    Rs12.Fields("UNPCNT").Value = UNIP
                    Rs12.Fields("UNNETAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00"))
                    Rs12.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
                    Rs12.Fields("UNINVAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs12.Fields("UNPCNT").Value = UNIP
                        Rs12.Fields("UNNETAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00"))
                        Rs12.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
                        Rs12.Fields("UNINVAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))

                    End If
                End If
            End If
        Else
            Rs12.Fields("TFRMRK").Value = ""
            Rs12.Fields("UNPCNT").Value = UNIP
            Rs12.Fields("UNNETAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00"))
            Rs12.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
            Rs12.Fields("UNINVAMT").Value = CDbl(Format((SAMT - DQTY) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - DQTY) * UNIP / 100) * MtaxAR, "#########0.00"))
        End If


        ' The AR number is built from the date and the row's existing UNINVAMTARFOUR, so that
        ' field must already hold its value in Rs12.
        Rs12.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs12.Fields("UNINVAMTARFOUR").Value)
        Rs12.Fields("ARDATE").Value = MAdoOdrAcntARARDate
        Rs12.Fields("ARDATEPOSI").Value = Trim(Rs12.Fields("UNINVAMTARFOUR").Value)
        Rs12.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs12.Fields("UNINVAMTARFOUR").Value)
        Rs12.Fields("ARDATEP").Value = #12/30/1899#
        Rs12.Fields("ARDATEA").Value = #12/30/1899#
        Rs12.Fields("NRNO").Value = ""
        Rs12.Fields("BANKAC").Value = ""

        ' Commits Rs12's current row, including the rounded PSHAMT and any recomputed UN amounts.
        Rs12.Update()


    End Sub

End Class
