' Fills the current row of Rs7 from form-level fields, then works out a rounded net, tax and
' invoice amount for it. Both methods first look up a name in Rs8 by the code in ACFA. They then
' default the row's fields, copy in the order and advance figures, and compute a discount on SAMT.
' CacS2old fills only null fields, saves the row with Update and adds its amounts to the running
' totals. CacS3old resets every field, also sets PINUMBER, and does neither. The form-level fields
' must be set before either method is called.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    Dim PPINO As String
    ''' <summary>
    ''' Running totals fed by CacS2old after each saved row; nothing here resets them, so they keep
    ''' growing across calls.
    ''' </summary>
    Dim AllNetAmt, AllTaxAmt, AllTtlAmt As Double
    ''' <summary>
    ''' Percentage applied to the discounted SAMT to get UNNETAMT.
    ''' </summary>
    Dim UNIP As Double
    ''' <summary>
    ''' PREO set to "Y" or "y" forces the amounts to be recomputed even when UNNETAMT already holds
    ''' a value.
    ''' </summary>
    Dim PREO, OPKPI, OPKBT As String
    Dim ACFA As String
    ''' <summary>
    ''' Order and advance figures are copied as they stand into the row; MODNT is the discount
    ''' percentage applied to SAMT.
    ''' </summary>
    Dim MADV, MADR, MADU, MODAM, MODNE, MODNT, MODDA As Double
    Dim MSINM, MODNB As String

    Sub CacS2old()
        ' Requery refreshes Rs8 before the indexed Seek, so the name lookup sees current data; a
        ' code that is not found leaves the name blank.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Rs8.EOF = False Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If
        ' Replaces DBNull with a default per field: ADO type 202 (adVarWChar, a Unicode string)
        ' gets "" and every other type gets 0, so the later tests and sums see "" or 0 rather than
        ' null.
        For CC = 0 To Rs7.Fields.Count - 1
            If IsDBNull(Rs7.Fields(CC).Value) = True Then
                If Rs7.Fields(CC).Type = 202 Then
                    Rs7.Fields(CC).Value = ""
                Else
                    Rs7.Fields(CC).Value = 0
                End If
            End If
        Next
        Rs7.Fields("CODE").Value = ACFA : Rs7.Fields("SNME").Value = MSINM
        ' Format with "#########0" rounds SAMT to a whole number, for example 1234.4 becomes 1234.
        ' The rounded value is also written back to SAMT, so later steps and later calls use it.
        Rs7.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0")) : SAMT = CDbl(Format(SAMT, "#########0")) : Rs7.Fields("PKODR").Value = PPINO : Rs7.Fields("PKNO").Value = OPKBT : Rs7.Fields("ADVAMT").Value = MADV
        Rs7.Fields("ADVREST").Value = MADR : Rs7.Fields("ADVUSED").Value = MADU
        Rs7.Fields("ODRAMT").Value = MODAM : Rs7.Fields("NETAMT").Value = MODNE : Rs7.Fields("DSCNT").Value = MODNT : Rs7.Fields("DSCNTAMT").Value = MODDA : Rs7.Fields("ODRNBR").Value = MODNB
        ' Discount in whole units: SAMT 10000 with MODNT 5 gives 500, and NOPOnet below repeats
        ' this value for the amount formulas.
        Rs7.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        Dim NOPOnet
        NOPOnet = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        If IsDBNull(Rs7.Fields("TFRMRK").Value) = False Then
            ' The comparison is with "N " including the trailing space. Any other mark recomputes
            ' only when UNNETAMT is 0 or PREO says yes; an "N " mark is cleared and the amounts
            ' are always recomputed.
            If Rs7.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs7.Fields("UNNETAMT").Value) = True Or Rs7.Fields("UNNETAMT").Value = 0 Then
                    Rs7.Fields("UNPCNT").Value = UNIP
                    ' Worked example: SAMT 10000, NOPOnet 500 and UNIP 20 give UNNETAMT 1900; with
                    ' Mtax 0.05, UNTAXAMT is 95 and UNINVAMT is 1995. Tax is taken from the
                    ' unrounded net, and the invoice is the sum of the two rounded parts.
                    Rs7.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0"))
                    Rs7.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                    Rs7.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs7.Fields("UNPCNT").Value = UNIP
                        Rs7.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0"))
                        Rs7.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                        Rs7.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                    End If
                End If
            Else
                Rs7.Fields("TFRMRK").Value = ""
                Rs7.Fields("UNPCNT").Value = UNIP
                Rs7.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0"))
                Rs7.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                Rs7.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
            End If
        End If
        ' The totals are read back after Update, so when no branch ran they add the amounts
        ' already stored in the row.
        Rs7.Update()
        AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
        AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
        AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
    End Sub
    Sub CacS3old()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Rs8.EOF = False Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If
        For CC = 0 To Rs7.Fields.Count - 1
            ' Unlike CacS2old, every field is reset, not just the null ones, so the tests below
            ' see these defaults rather than earlier data.
            If Rs7.Fields(CC).Type = 202 Then
                Rs7.Fields(CC).Value = ""
            Else
                Rs7.Fields(CC).Value = 0
            End If
        Next
        ' PINUMBER is set only here, from OPKPI.
        Rs7.Fields("PINUMBER").Value = OPKPI : Rs7.Fields("CODE").Value = ACFA : Rs7.Fields("SNME").Value = MSINM

        Rs7.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0")) : SAMT = CDbl(Format(SAMT, "#########0")) : Rs7.Fields("PKODR").Value = PPINO : Rs7.Fields("PKNO").Value = OPKBT : Rs7.Fields("ADVAMT").Value = MADV
        Rs7.Fields("ADVREST").Value = MADR : Rs7.Fields("ADVUSED").Value = MADU
        Rs7.Fields("ODRAMT").Value = MODAM : Rs7.Fields("NETAMT").Value = MODNE : Rs7.Fields("DSCNT").Value = MODNT : Rs7.Fields("DSCNTAMT").Value = MODDA : Rs7.Fields("ODRNBR").Value = MODNB
        Rs7.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        Rs7.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        Dim NOPOnet
        NOPOnet = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' Same rules as in CacS2old, but no Update follows and the running totals are left
        ' unchanged.
        If IsDBNull(Rs7.Fields("TFRMRK").Value) = False Then
            If Rs7.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs7.Fields("UNNETAMT").Value) = True Or Rs7.Fields("UNNETAMT").Value = 0 Then
                    Rs7.Fields("UNPCNT").Value = UNIP
                    Rs7.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0"))
                    Rs7.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                    Rs7.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs7.Fields("UNPCNT").Value = UNIP
                        Rs7.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0"))
                        Rs7.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                        Rs7.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                    End If
                End If
            Else
                Rs7.Fields("TFRMRK").Value = ""
                Rs7.Fields("UNPCNT").Value = UNIP
                Rs7.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0"))
                Rs7.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
                Rs7.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - NOPOnet) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - NOPOnet) * UNIP) / 100) * Mtax, "#########0"))
            End If
        End If
    End Sub
End Class
