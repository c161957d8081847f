' Fills one row of a recordset (Rs5 in CacS3, Rs32 in CacSAR3) from shared fields of the ExpAP
' form, then commits it with Update. Both routines run the same steps. They requery Rs8 and seek
' it on the CODE index by ACFA, copy order, advance and discount figures into the row, and work
' out a discount from SAMT and MODNT. Depending on the row's TFRMRK mark, they then derive the UN
' amounts from UNIP and MtaxAR and build the AR number from MAdoOdrAcntAPARDate and Rs5's
' UNINVAMTARFOUR. Neither routine calls AddNew or moves the target recordset, so the caller must
' leave it on the row to be written.
Imports adodb
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb


Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

#Region "Dim start"







#End Region

#Region "Dim end"
#End Region


#Region "Sub Start"

    ''' <summary>
    ''' Writes into the current record of Rs5 and leaves Rs5 positioned there after Update.
    ''' </summary>
    Public Sub CacS3()
        ' Requery refreshes Rs8 before the indexed Seek, so the lookup by ACFA sees the latest
        ' data.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Not Rs8.EOF Then
            MSINM = ""
        Else
            MSINM = ""
        End If
        ' ACCT4 is always set to the literal account code "2211", whatever the inputs.
        Rs5.Fields("ACCT4").Value = "2211"
        Rs5.Fields("PINUMBER").Value = OPKPI
        Rs5.Fields("CODE").Value = MADOPIMORETLE
        Rs5.Fields("SNME").Value = MSINM
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))

        ' SAMT is not local, so this two-decimal rounding persists after the call, and every
        ' amount below is computed from the rounded value.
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

        Dim SCNT As Object
        ' Discount is SAMT times the percentage MODNT, rounded to two decimals; e.g. SAMT 1000 and
        ' MODNT 5 give 50.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format(((SAMT * MODNT) / 100), "#########0.00"))
        SCNT = CDbl(Format(((SAMT * MODNT) / 100), "#########0.00"))

        ' A null TFRMRK always leads to the Else branch, which blanks the mark and computes the UN
        ' amounts unconditionally.
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            ' The comparison is exact, so the value must be "N" with a trailing space to skip the
            ' recalculation; "N" alone does not match.
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                ' The UN amounts are computed fresh when none exist yet; e.g. SAMT 1000, SCNT 50,
                ' UNIP 10 and MtaxAR 0.05 give net 95, tax 4.75 and invoice 99.75.
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) OrElse Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format((((SAMT - SCNT) * UNIP) / 100), "#########0.00"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100)), "#########0.00")) + CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                Else
                    ' When UN amounts already exist, they are overwritten only if PREO, after
                    ' trimming, is "Y" or "y"; otherwise the stored values are kept.
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format((((SAMT - SCNT) * UNIP) / 100), "#########0.00"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100)), "#########0.00")) + CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                    End If
                End If
            End If
        Else
            ' The empty mark written here does not equal "N ", so the row falls into the
            ' recalculating branch the next time it is processed.
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format((((SAMT - SCNT) * UNIP) / 100), "#########0.00"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100)), "#########0.00")) + CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
        End If
        ' The AR number is the date formatted as yyyyMMdd followed by the row's four-part suffix,
        ' and ARDATEPOSINO receives the same string.
        Rs5.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs5.Fields("ARDATE").Value = MAdoOdrAcntAPARDate
        Rs5.Fields("ARDATEPOSI").Value = Trim(Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs5.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs5.Fields("ARDATEP").Value = #1/1/1900#
        Rs5.Fields("ARDATEA").Value = #1/1/1900#
        Rs5.Fields("NRNO").Value = ""
        Rs5.Fields("BANKAC").Value = ""

        ' Update commits every field assigned above to the current Rs5 record in a single write.
        Rs5.Update()
    End Sub
    ''' <summary>
    ''' Same calculation as CacS3, but it writes into the current record of Rs32 instead of Rs5.
    ''' </summary>
    Public Sub CacSAR3()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Not Rs8.EOF Then
            MSINM = ""
        Else
            MSINM = ""
        End If
        Rs32.Fields("ACCT4").Value = "2211"
        Rs32.Fields("PINUMBER").Value = OPKPI
        Rs32.Fields("CODE").Value = MADOPIMORETLE
        Rs32.Fields("SNME").Value = MSINM
        Rs32.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))

        SAMT = CDbl(Format(SAMT, "#########0.00"))
        Rs32.Fields("PKODR").Value = PPINO
        Rs32.Fields("PKNO").Value = OPKBT
        Rs32.Fields("ADVAMT").Value = MADV
        Rs32.Fields("ADVREST").Value = MADR
        Rs32.Fields("ADVUSED").Value = MADU

        Rs32.Fields("ODRAMT").Value = MODAM
        Rs32.Fields("NETAMT").Value = MODNE
        Rs32.Fields("DSCNT").Value = MODNT
        Rs32.Fields("DSCNTAMT").Value = MODDA
        Rs32.Fields("ODRNBR").Value = MODNB

        Dim SCNT As Object
        Rs32.Fields("PDCNTAMT").Value = CDbl(Format(((SAMT * MODNT) / 100), "#########0.00"))
        SCNT = CDbl(Format(((SAMT * MODNT) / 100), "#########0.00"))

        If Not IsDBNull(Rs32.Fields("TFRMRK").Value) Then
            If Rs32.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs32.Fields("UNNETAMT").Value) OrElse Rs32.Fields("UNNETAMT").Value = 0 Then
                    Rs32.Fields("UNPCNT").Value = UNIP
                    Rs32.Fields("UNNETAMT").Value = CDbl(Format((((SAMT - SCNT) * UNIP) / 100), "#########0.00"))
                    Rs32.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                    Rs32.Fields("UNINVAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100)), "#########0.00")) + CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs32.Fields("UNPCNT").Value = UNIP
                        Rs32.Fields("UNNETAMT").Value = CDbl(Format((((SAMT - SCNT) * UNIP) / 100), "#########0.00"))
                        Rs32.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                        Rs32.Fields("UNINVAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100)), "#########0.00")) + CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
                    End If
                End If
            End If
        Else
            Rs32.Fields("TFRMRK").Value = ""
            Rs32.Fields("UNPCNT").Value = UNIP
            Rs32.Fields("UNNETAMT").Value = CDbl(Format((((SAMT - SCNT) * UNIP) / 100), "#########0.00"))
            Rs32.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
            Rs32.Fields("UNINVAMT").Value = CDbl(Format(((((SAMT - SCNT) * UNIP) / 100)), "#########0.00")) + CDbl(Format(((((SAMT - SCNT) * UNIP) / 100) * MtaxAR), "#########0.00"))
        End If
        ' The suffix is read from Rs5's current record, not Rs32's, so Rs5 must be positioned on
        ' the matching row before this runs.
        Rs32.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs32.Fields("ARDATE").Value = MAdoOdrAcntAPARDate
        Rs32.Fields("ARDATEPOSI").Value = Trim(Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs32.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntAPARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs32.Fields("ARDATEP").Value = #1/1/1900#
        Rs32.Fields("ARDATEA").Value = #1/1/1900#
        Rs32.Fields("NRNO").Value = ""
        Rs32.Fields("BANKAC").Value = ""
        ' Update commits the assigned fields to the current Rs32 record; Rs5 itself is only read
        ' here and is not updated.
        Rs32.Update()
    End Sub

#End Region

End Class
