' CacS1 looks up the code in ACFA in two recordsets and caches the results in the form-level
' fields: Rs8 supplies a name, and Rs6 supplies advance, order, discount and percentage figures.
' When Rs6's own name is blank, CacS1 fills it in. CacS2 rereads the name from Rs8 but takes every
' other M-prefixed value and UNIP from whatever CacS1 last left. CacS2 writes them, with rounded
' amounts and derived discount, net, tax and invoice figures, into the current Rs5 row, saves it,
' and adds the row's amounts to running totals.
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are running totals that CacS2 increases by each Rs5 row's stored amounts; nothing here
    ''' resets them.
    ''' </summary>
    Dim AllNetAmt As Double
    Dim AllTaxAmt As Double
    Dim AllTtlAmt As Double
    Dim OPKBT As String
    Dim ACFA As String
    ''' <summary>
    ''' MADV through MODNB hold what CacS1 read from Rs6 for ACFA. They are zero or empty when no
    ''' row matched or the column was null.
    ''' </summary>
    Dim MADV As Double
    Dim MADR As Double
    Dim MADU As Double
    Dim MODAM As Double
    Dim MODNE As Double
    Dim MODNT As Double
    Dim MODDA As Double
    Dim MSINM As String
    Dim MODNB As String

    Sub CacS1()
        ' Requery refreshes the recordset before Seek. Seek on the CODE index stops at the first
        ' row whose key equals ACFA, and EOF afterwards means no match.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            MSINM = If(IsDBNull(Rs8.Fields("SNME").Value), "", Rs8.Fields("SNME").Value)
        Else
            MSINM = ""
        End If
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Not Rs6.EOF Then
            If Not IsDBNull(Rs6.Fields("ADVAMT").Value) Then
                MADV = Rs6.Fields("ADVAMT").Value
            Else
                MADV = 0
            End If
            If Not IsDBNull(Rs6.Fields("ADVREST").Value) Then
                MADR = Rs6.Fields("ADVREST").Value
            Else
                MADR = 0
            End If
            If Not IsDBNull(Rs6.Fields("ADVUSED").Value) Then
                MADU = Rs6.Fields("ADVUSED").Value
            Else
                MADU = 0
            End If
            If Not IsDBNull(Rs6.Fields("ODRAMT").Value) Then
                MODAM = Rs6.Fields("ODRAMT").Value
            Else
                MODAM = 0
            End If
            If Not IsDBNull(Rs6.Fields("NETAMT").Value) Then
                MODNE = Rs6.Fields("NETAMT").Value
            Else
                MODNE = 0
            End If
            If Not IsDBNull(Rs6.Fields("DSCNT").Value) Then
                MODNT = Rs6.Fields("DSCNT").Value
            Else
                MODNT = 0
            End If
            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) Then
                MODDA = Rs6.Fields("DSCNTAMT").Value
            Else
                MODDA = 0
            End If
            If Not IsDBNull(Rs6.Fields("UNPCNT").Value) AndAlso Rs6.Fields("UNPCNT").Value <> 0 Then
                UNIP = Rs6.Fields("UNPCNT").Value
            Else
                UNIP = 0
            End If
            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then
                MODNB = Rs6.Fields("ODRNBR").Value
            Else
                MODNB = ""
            End If
            ' This backfills a blank name in Rs6 with the name from Rs8, which may itself be
            ' empty.
            If IsDBNull(Rs6.Fields("SNME").Value) OrElse Trim(Rs6.Fields("SNME").Value) = "" Then
                Rs6.Fields("SNME").Value = MSINM
                Rs6.Update()
            End If
        Else
            ' With no Rs6 row, every cached value is cleared, including MSINM even when Rs8 found
            ' a name.
            MADV = 0
            MADR = 0
            MADU = 0
            MODAM = 0
            MODNE = 0
            MODNT = 0
            MODDA = 0
            UNIP = 0
            MSINM = ""
            MODNB = ""
        End If
    End Sub
    Sub CacS2()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            MSINM = If(IsDBNull(Rs8.Fields("SNME").Value), "", Rs8.Fields("SNME").Value)
        Else
            MSINM = ""
        End If
        Dim PDCNTAMT
        For I As Integer = 0 To Rs5.Fields.Count - 1
            If IsDBNull(Rs5.Fields(I)) Then
                If Rs5.Fields(I).Type = DataTypeEnum.adVarWChar Then
                    Rs5.Fields(I).Value = ""
                Else
                    Rs5.Fields(I).Value = 0
                End If
            End If
        Next
        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        ' Format with "#########0" rounds to a whole number and CDbl turns it back into a number,
        ' so 1234.56 becomes 1235. SAMT itself is also replaced, so every later formula uses the
        ' rounded value.
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0"))
        SAMT = CDbl(Format(SAMT, "#########0"))
        Rs5.Fields("PSTKAMT").Value = CDbl(Format(SINSTKAMT, "#########0"))
        SINSTKAMT = CDbl(Format(SINSTKAMT, "#########0"))
        Rs5.Fields("STAMT").Value = CDbl(Format(SOUTSTKAMT, "#########0"))
        SOUTSTKAMT = CDbl(Format(SOUTSTKAMT, "#########0"))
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
        ' The discount is SAMT times the percent in MODNT, rounded. For example, SAMT 5000 and
        ' MODNT 10 give 500.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        PDCNTAMT = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' A TFRMRK of "N " (with a trailing space) skips the recalculation. Any other non-null
        ' mark recalculates only when UNNETAMT is null or zero, or when PREO is Y or y. A null
        ' mark is set to empty and always recalculated.
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) OrElse Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' Worked example: SAMT 5000, PDCNTAMT 500 and UNIP 8 give a net of 360. With
                    ' Mtax 0.05 the tax is 18, rounded from the unrounded net times Mtax, and the
                    ' invoice total is 378, the sum of the two separately rounded parts.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                    End If
                End If
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
        End If
        ' The totals are read back from the saved row. A row whose amounts were left unchanged
        ' still adds its existing stored values.
        Rs5.Update()
        AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
        AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
        AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
    End Sub
End Class
