' Fills the current row of the Rs5 recordset with order and packing amounts for one account code,
' and derives the un-invoiced net, tax and total amounts from them. Both procedures first look up
' the account's name in Rs8 by the shared code ACFA. They then copy form-level values into Rs5,
' round SAMT to a whole number, compute the discount and the derived amounts, and commit with
' Update. CacS2 also fills empty fields beforehand and adds the derived amounts to AllNetAmt,
' AllTaxAmt and AllTtlAmt. CacS3 instead stores PINUMBER and keeps no totals, and both overwrite
' the shared SAMT.
Imports ADODB
Imports System.Data.OleDb
Imports System.Exception
Partial Public Class ExpAcnt2
    Inherits Form
    Sub CacS2()
        ' Requery refreshes Rs8 before searching, and Index must be set before Seek because Seek
        ' searches on the current index; when no row matches, EOF is true and the name falls back
        ' to an empty string.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If
        Dim PDCNTAMT As Object
        Dim I As Integer
        For I = 0 To Rs5.Fields.Count - 1
            If IsDBNull(Rs5.Fields(I)) Then
                ' Field type 202 is ADO's adVarWChar, so text columns get an empty string and
                ' every other type gets zero.
                If Rs5.Fields(I).Type = 202 Then
                    Rs5.Fields(I).Value = ""
                Else
                    Rs5.Fields(I).Value = 0
                End If
            End If
        Next
        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        ' Format with "#########0" rounds to a whole number, so 1234.6 becomes 1235; SAMT itself
        ' is then overwritten with the rounded value, so every later calculation and any later
        ' caller sees it rounded.
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0"))
        SAMT = CDbl(Format(SAMT, "#########0"))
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
        ' Discount on the rounded amount, for example SAMT 1000 with MODNT 10 gives 100; the same
        ' value is kept in the local PDCNTAMT for the formulas below.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        PDCNTAMT = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' Derived amounts are written when TFRMRK is null, which is then set to empty. They are
        ' also written when TFRMRK differs from "N " (trailing space included) and either UNNETAMT
        ' is still zero or PREO is "Y" or "y". Otherwise the stored amounts are left as they are.
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) Or Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' Worked example: SAMT 1000, discount 100 and UNIP 20 give a net of
                    ' (900*20)/100 = 180; with Mtax 0.05 the tax is 9 and the total is 189, since
                    ' the total adds the separately rounded net and tax.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100), "#########0")) + CDbl(Format(((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax), "#########0"))
                ElseIf Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100), "#########0")) + CDbl(Format(((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax), "#########0"))
                End If
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100), "#########0")) + CDbl(Format(((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax), "#########0"))
        End If
        Rs5.Update()
        ' Totals are added after Update from the values now in the row, so a row whose amounts
        ' were kept unchanged above still adds its stored amounts.
        AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
        AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
        AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
    End Sub
    Sub CacS3()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If
        ' Unlike CacS2, no empty-field filling is done and no running totals are kept; PINUMBER is
        ' filled from OPKPI.
        Rs5.Fields("PINUMBER").Value = OPKPI
        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        Rs5.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0"))
        SAMT = CDbl(Format(SAMT, "#########0"))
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
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' The discount is computed from the already rounded SAMT and held locally, so the formulas
        ' below use the same rounded figure that was stored in the field.
        Dim PDCNTAMT As Object = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) OrElse Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100), "#########0")) + CDbl(Format(((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax), "#########0"))
                ElseIf Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100), "#########0")) + CDbl(Format(((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax), "#########0"))
                End If
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCNTAMT) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax, "#########0"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDCNTAMT) * UNIP) / 100), "#########0")) + CDbl(Format(((((SAMT - PDCNTAMT) * UNIP) / 100) * Mtax), "#########0"))
        End If
        ' Commits all the field changes made above to the current Rs5 row.
        Rs5.Update()
    End Sub
End Class
