' Writes computed receivable amounts into the current record of a shared recordset and saves it:
' CacSAR12 targets Rs13 and CacS3 targets Rs5. Both copy the same form-level order, advance,
' discount and net values into the record. They round SAMT to two decimals in place and derive a
' discount amount. Depending on TFRMRK, UNNETAMT and PREO, they then compute UN net, tax and
' invoice amounts. Both build an invoice key from MAdoOdrAcntARARDate and the record's
' UNINVAMTARFOUR value before calling Update, so the record must already be positioned for
' editing.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form
    Public Sub CacSAR12()
        Dim I As Integer
        ' Walks every field of the current record; where the check reports null, a field with type
        ' code 202 is set to an empty string and any other field to zero.
        For I = 0 To Rs13.Fields.Count - 1
            If IsDBNull(Rs13.Fields(I)) = True Then
                If Rs13.Fields(I).Type = 202 Then
                    Rs13.Fields(I).Value = ""
                Else
                    Rs13.Fields(I).Value = 0
                End If
            End If
        Next
        Rs13.Fields("ACCT4").Value = "1211" : Rs13.Fields("PINUMBER").Value = OPKPI
        Rs13.Fields("CODE").Value = MADOPIMORETLE : Rs13.Fields("SNME").Value = ""
        ' PSHAMT and SAMT are rounded to two decimals by formatting and converting back; SAMT is
        ' overwritten, so every later amount here, and any caller reading SAMT afterwards, uses
        ' the rounded value.
        Rs13.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        Rs13.Fields("PKODR").Value = PPINO : Rs13.Fields("PKNO").Value = OPKBT
        Rs13.Fields("ADVAMT").Value = MADV : Rs13.Fields("ADVREST").Value = MADR
        Rs13.Fields("ADVUSED").Value = MADU : Rs13.Fields("ODRAMT").Value = MODAM
        Rs13.Fields("NETAMT").Value = MODNE : Rs13.Fields("DSCNT").Value = MODNT : Rs13.Fields("DSCNTAMT").Value = MODDA
        Rs13.Fields("ODRNBR").Value = MODNB

        ' Discount on the rounded amount, e.g. SAMT 1000 and MODNT 10 give 100.00; the same value
        ' is kept in TOOO and subtracted from SAMT in the UN amounts below.
        Rs13.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0.00"))
        Dim TOOO As Object = CDbl(Format((SAMT * MODNT) / 100, "#########0.00"))

        ' UN amounts are written when TFRMRK is null (it is then blanked), or when it is anything
        ' but exactly "N " and either UNNETAMT is null or zero or PREO is Y or y; with TFRMRK "N "
        ' the stored UN values are left unchanged.
        If IsDBNull(Rs13.Fields("TFRMRK").Value) = False Then
            If Rs13.Fields("TFRMRK").Value <> "N " Then
                If (IsDBNull(Rs13.Fields("UNNETAMT").Value) = True) OrElse (Rs13.Fields("UNNETAMT").Value = 0) Then
                    Rs13.Fields("UNPCNT").Value = UNIP
                    ' MtaxAR is applied as a plain multiplier. With SAMT 1000, TOOO 100, UNIP 50
                    ' and MtaxAR 0.18: net (1000-100)*50/100 = 450.00, tax 81.00, and UNINVAMT
                    ' 531.00, each part rounded before summing.
                    Rs13.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00"))
                    Rs13.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                    Rs13.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                Else
                    ' A stored non-zero UN net is recomputed only when PREO, trimmed, is Y or y;
                    ' otherwise the existing UN values stay.
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs13.Fields("UNPCNT").Value = UNIP
                        Rs13.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00"))
                        Rs13.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                        Rs13.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                    End If
                End If
            End If
        Else
            Rs13.Fields("TFRMRK").Value = ""
            Rs13.Fields("UNPCNT").Value = UNIP
            Rs13.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00"))
            Rs13.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
            Rs13.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
        End If
        '/* Ar Invoice Number for Tax Utilisation.
        Rs13.Fields("UNINVAMTARNO").Value = Trim(CStr(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs13.Fields("UNINVAMTARFOUR").Value))
        '/* Ar Invoice Date DashBoard Date.
        Rs13.Fields("ARDATE").Value = MAdoOdrAcntARARDate
        '/* Ar Invoice Date TO Compare.
        Rs13.Fields("ARDATEPOSI").Value = Trim(CStr(Rs13.Fields("UNINVAMTARFOUR").Value))
        ' Same key as UNINVAMTARNO: the eight-digit yyyyMMdd form of MAdoOdrAcntARARDate followed
        ' by the UNINVAMTARFOUR text already stored in this record.
        Rs13.Fields("ARDATEPOSINO").Value = Trim(CStr(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs13.Fields("UNINVAMTARFOUR").Value))
        ' ARDATEP and ARDATEA are reset to a fixed literal date, and NRNO and BANKAC blanked, on
        ' every run.
        Rs13.Fields("ARDATEP").Value = #1/1/1900# : Rs13.Fields("ARDATEA").Value = #1/1/1900#
        Rs13.Fields("NRNO").Value = "" : Rs13.Fields("BANKAC").Value = ""
        ' Saves the changes to Rs13's current record; none of the assignments above are stored
        ' until this call.
        Rs13.Update()

    End Sub
    ''' <summary>
    ''' Applies the same field writes and UN amount rules as CacSAR12 but to Rs5, without the
    ''' null-filling pass, and with SNME taken from MSINM.
    ''' </summary>
    Public Sub CacS3()
        ' Requery refreshes Rs8 before the seek on the CODE index looks up ACFA; EOF afterwards
        ' means no matching row.
        Rs8.Requery()
        Rs8.Index = "CODE" : Rs8.Seek(ACFA)
        If Rs8.EOF = False Then
            MSINM = ""
        Else
            MSINM = ""
        End If
        Rs5.Fields("ACCT4").Value = "1211" : Rs5.Fields("PINUMBER").Value = OPKPI
        Rs5.Fields("CODE").Value = MADOPIMORETLE : Rs5.Fields("SNME").Value = MSINM
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        Rs5.Fields("PKODR").Value = PPINO : Rs5.Fields("PKNO").Value = OPKBT
        Rs5.Fields("ADVAMT").Value = MADV : Rs5.Fields("ADVREST").Value = MADR
        Rs5.Fields("ADVUSED").Value = MADU : Rs5.Fields("ODRAMT").Value = MODAM
        Rs5.Fields("NETAMT").Value = MODNE : Rs5.Fields("DSCNT").Value = MODNT : Rs5.Fields("DSCNTAMT").Value = MODDA
        Rs5.Fields("ODRNBR").Value = MODNB
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0.00"))
        Dim TOOO As Object = CDbl(Format((SAMT * MODNT) / 100, "#########0.00"))
        ' Same branch rules as in CacSAR12: UN amounts are written when TFRMRK is null, or when it
        ' is not "N " and either the UN net is null or zero or PREO is Y or y.
        If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then

            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If (IsDBNull(Rs5.Fields("UNNETAMT").Value) = True) OrElse (Rs5.Fields("UNNETAMT").Value = 0) Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
                    End If
                End If
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - TOOO) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - TOOO) * UNIP) / 100) * MtaxAR, "#########0.00"))
        End If
        '/* Ar Invoice Number for Tax Utilisation.
        Rs5.Fields("UNINVAMTARNO").Value = Trim(CStr(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value))
        '/* Ar Invoice Date DashBoard Date
        Rs5.Fields("ARDATE").Value = MAdoOdrAcntARARDate
        '/* Ar Invoice Date TO Compare 
        Rs5.Fields("ARDATEPOSI").Value = Trim(CStr(Rs5.Fields("UNINVAMTARFOUR").Value))
        Rs5.Fields("ARDATEPOSINO").Value = Trim(CStr(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value))
        Rs5.Fields("ARDATEP").Value = #1/1/1900# : Rs5.Fields("ARDATEA").Value = #1/1/1900#
        Rs5.Fields("NRNO").Value = "" : Rs5.Fields("BANKAC").Value = ""
        ' Saves the changes to Rs5's current record.
        Rs5.Update()

    End Sub
End Class
