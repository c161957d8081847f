' Loads an account's advance, order and discount figures into shared form fields, then writes them
' with computed amounts into the current Rs5 record. CacS1 looks up ACFA on the CODE index of Rs8
' and Rs6 and fills MADV, MADR, MADU, MODAM, MODNE, MODNT, MODDA, MODNB and UNIP, with defaults
' when values are missing. CacS2 reads those same fields, so it relies on CacS1 having run first
' for the same ACFA. CacS2 then derives discount, net, tax and invoice amounts from SAMT and saves
' them.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports PELNEREX.CLEX
Imports PELNEREX.LocalClass
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub CacS1()
        ' Requery refreshes the recordset before the index is set and Seek finds the first record
        ' whose CODE equals ACFA.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF() Then
            MSINM = Rs8("SNME").Value
        Else
            MSINM = ""
        End If
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Not Rs6.EOF() Then
            If Not IsDBNull(Rs6("ADVAMT").Value) Then
                MADV = Rs6("ADVAMT").Value
            Else
                MADV = 0
            End If
            If Not IsDBNull(Rs6("ADVREST").Value) Then
                MADR = Rs6("ADVREST").Value
            Else
                MADR = 0
            End If
            If Not IsDBNull(Rs6("ADVUSED").Value) Then
                MADU = Rs6("ADVUSED").Value
            Else
                MADU = 0
            End If
            If Not IsDBNull(Rs6("ODRAMT").Value) Then
                MODAM = Rs6("ODRAMT").Value
            Else
                MODAM = 0
            End If
            If Not IsDBNull(Rs6("NETAMT").Value) Then
                MODNE = Rs6("NETAMT").Value
            Else
                MODNE = 0
            End If
            If Not IsDBNull(Rs6("DSCNT").Value) Then
                MODNT = Rs6("DSCNT").Value
            Else
                MODNT = 0
            End If
            If Not IsDBNull(Rs6("DSCNTAMT").Value) Then
                MODDA = Rs6("DSCNTAMT").Value
            Else
                MODDA = 0
            End If
            ' A null or zero UNPCNT becomes 100, so a later UNIP / 100 factor leaves the net
            ' amount whole.
            If Not IsDBNull(Rs6("UNPCNT").Value) AndAlso Rs6("UNPCNT").Value <> 0 Then
                UNIP = Rs6("UNPCNT").Value
                If UNIP = 0 Then UNIP = 100
            Else
                UNIP = 100
            End If
            If Not IsDBNull(Rs6("ODRNBR").Value) AndAlso Trim(Rs6("ODRNBR").Value) <> "" Then
                MODNB = Rs6("ODRNBR").Value
            Else
                MODNB = ""
            End If
            ' A blank SNME on the Rs6 record is filled from the Rs8 name and saved at once. MSINM
            ' is empty when Rs8 had no match, so in that case a blank is written back.
            If IsDBNull(Rs6("SNME").Value) OrElse Trim(Rs6("SNME").Value) = "" Then
                Rs6("SNME").Value = MSINM
                Rs6.Update()
            End If
        Else
            ' With no Rs6 match, every shared amount is reset so that values from an earlier
            ' account do not carry into CacS2.
            MADV = 0
            MADR = 0
            MADU = 0
            MODAM = 0
            MODNE = 0
            MODNT = 0
            MODDA = 0
            MSINM = ""
            MODNB = ""
            UNIP = 100
        End If
    End Sub
    Public Sub CacS2()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        ' Both branches clear MSINM, so the Rs8 lookup does not affect anything written below.
        If Not Rs8.EOF() Then
            MSINM = ""
        Else
            MSINM = ""
        End If
        Dim iCnt As Integer
        For iCnt = 0 To Rs5.Fields.Count - 1
            If IsDBNull(Rs5.Fields(iCnt)) Then
                If Rs5.Fields(iCnt).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs5.Fields(iCnt).Value = ""
                Else
                    Rs5.Fields(iCnt).Value = 0
                End If
            End If
        Next
        Rs5("ACCT4").Value = "2211"
        Rs5("PINUMBER").Value = OPKPI
        Rs5("CODE").Value = ARMOD.MADOPIMORETLE
        Rs5("SNME").Value = ""
        ' Rounding goes through a two-decimal Format string and back to Double. SAMT itself is
        ' overwritten with the rounded value, so the later calculations use the rounded amount.
        Rs5("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        Rs5("PKODR").Value = ExpTableStru.PPINO
        Rs5("PKNO").Value = OPKBT
        Rs5("ADVAMT").Value = MADV
        Rs5("ADVREST").Value = MADR
        Rs5("ADVUSED").Value = MADU
        Rs5("ODRAMT").Value = MODAM
        Rs5("NETAMT").Value = MODNE
        Rs5("DSCNT").Value = MODNT
        Rs5("DSCNTAMT").Value = MODDA
        Rs5("ODRNBR").Value = MODNB
        ' MODNT is a percentage of SAMT. For example, SAMT 1000 and MODNT 5 give 50.00, which is
        ' kept in UNNET for the net figures.
        Rs5("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))
        Dim UNNET As Object = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))
        If Not IsDBNull(Rs5("TFRMRK").Value) Then
            ' The comparison is exact and includes the trailing space. A record marked "N " keeps
            ' its existing unposted amounts. Other marks fill the amounts only when UNNETAMT is
            ' empty or zero, unless PREO is Y or y.
            If Rs5("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5("UNNETAMT").Value) OrElse Rs5("UNNETAMT").Value = 0 Then
                    Rs5("UNPCNT").Value = UNIP
                    ' Net is (SAMT minus discount) times UNIP / 100. With 1000, 50.00 and UNIP 100
                    ' this gives 950.00; if MtaxAR is 0.05, tax is 47.50 and UNINVAMT is 997.50.
                    ' Each part is rounded separately before the sum.
                    Rs5("UNNETAMT").Value = CDbl(Format((SAMT - UNNET) * UNIP / 100, "#########0.00"))
                    Rs5("UNTAXAMT").Value = CDbl(Format(((SAMT - UNNET) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                    Rs5("UNINVAMT").Value = CDbl(Format(((SAMT - UNNET) * UNIP / 100), "#########0.00")) + CDbl(Format(((SAMT - UNNET) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5("UNPCNT").Value = UNIP
                        Rs5("UNNETAMT").Value = CDbl(Format((SAMT - UNNET) * UNIP / 100, "#########0.00"))
                        Rs5("UNTAXAMT").Value = CDbl(Format(((SAMT - UNNET) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                        Rs5("UNINVAMT").Value = CDbl(Format(((SAMT - UNNET) * UNIP / 100), "#########0.00")) + CDbl(Format(((SAMT - UNNET) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                    End If
                End If
            End If
        Else
            ' A null TFRMRK is cleared to an empty string, and the amounts are always computed for
            ' it.
            Rs5("TFRMRK").Value = ""
            Rs5("UNPCNT").Value = UNIP
            Rs5("UNNETAMT").Value = CDbl(Format((SAMT - UNNET) * UNIP / 100, "#########0.00"))
            Rs5("UNTAXAMT").Value = CDbl(Format(((SAMT - UNNET) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
            Rs5("UNINVAMT").Value = CDbl(Format(((SAMT - UNNET) * UNIP / 100), "#########0.00")) + CDbl(Format(((SAMT - UNNET) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
        End If
        ' The key is the eight-digit yyyyMMdd form of the posting date followed by the
        ' UNINVAMTARFOUR text, with outer spaces trimmed.
        Rs5("UNINVAMTARNO").Value = (Trim(VB.Format(APMOD.MAdoOdrAcntAPARDate, "yyyyMMdd") & Rs5("UNINVAMTARFOUR").Value))
        Rs5("ARDATE").Value = APMOD.MAdoOdrAcntAPARDate
        Rs5("ARDATEPOSI").Value = Trim(Rs5("UNINVAMTARFOUR").Value)
        Rs5("ARDATEPOSINO").Value = (Trim(VB.Format(APMOD.MAdoOdrAcntAPARDate, "yyyyMMdd") & Rs5("UNINVAMTARFOUR").Value))
        ' These two dates are set to the OLE Automation zero date.
        Rs5("ARDATEP").Value = #12/30/1899#
        Rs5("ARDATEA").Value = #12/30/1899#
        Rs5("NRNO").Value = ""
        Rs5("BANKAC").Value = ""
        ' Update commits every value assigned above to the current Rs5 record.
        Rs5.Update()
    End Sub
End Class
