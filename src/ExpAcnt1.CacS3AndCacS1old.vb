' Builds and saves one Rs5 record from form-level amounts, with CacS3 doing the writing and
' CacS1old doing the loading. CacS1old reads the Rs6 record matching ExpTableStru.MFA into shared
' values (MADV, MADR, MADU, MODAM, MODNE, MODNT, MODDA, MODNB). CacS3 copies those same shared
' values into Rs5. Both methods look up a name (SNME) in Rs8 through its CODE index. CacS3 also
' derives the discount and UN* amounts from SAMT and commits Rs5 with a single Update.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the current Rs5 record with the Rs8 name for ACFA plus the shared amounts, rounds SAMT
    ''' in place, then derives discount and UN* amounts.
    ''' </summary>
    Public Sub CacS3()
        Rs8.Requery()
        Rs8.Index = "CODE"
        ' When no CODE match exists, EOF is true and the name falls back to empty.
        Rs8.Seek(ACFA)
        If Rs8.EOF = False Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If

        Rs5.Fields("PINUMBER").Value = OPKPI
        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        ' Format with "#########0" rounds to a whole number, so SAMT is stored rounded and every
        ' later figure uses the rounded value; e.g. 1234.56 becomes 1235.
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

        ' The discount is MODNT percent of the rounded SAMT, itself rounded; e.g. SAMT 1000 and
        ' MODNT 12.5 give 125, and ppa holds the same figure as the deduction for the UN* base.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        Dim ppa As Object
        ppa = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' UN* amounts are recomputed in three cases: when TFRMRK is null (it is then blanked), or
        ' when it differs from "N " (trailing space included) and either UNNETAMT is empty or zero
        ' or PREO is Y. A TFRMRK of exactly "N " leaves them untouched.
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) OrElse Rs5.Fields("UNNETAMT").Value = 0 Then
                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' Net and tax are rounded separately and the invoice sums the rounded parts;
                    ' e.g. SAMT 1000, ppa 125, UNIP 8, Mtax 0.18 gives 70, 12.6→13, total 83.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - ppa) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - ppa) * UNIP) / 100) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - ppa) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - ppa) * UNIP) / 100) * Mtax, "#########0"))
                Else
                    ' An existing nonzero UNNETAMT is overwritten only when PREO trims to Y or y.
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - ppa) * UNIP) / 100, "#########0"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - ppa) * UNIP) / 100) * Mtax, "#########0"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - ppa) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - ppa) * UNIP) / 100) * Mtax, "#########0"))
                    End If
                End If
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - ppa) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - ppa) * UNIP) / 100) * Mtax, "#########0"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - ppa) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - ppa) * UNIP) / 100) * Mtax, "#########0"))
        End If
        Rs5.Update()
    End Sub

    ''' <summary>
    ''' Loads the Rs6 record for ExpTableStru.MFA into the shared values, using 0 or empty for null
    ''' fields, and backfills a blank SNME or PKNO on that record.
    ''' </summary>
    Public Sub CacS1old()

        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ExpTableStru.MFA)
        If Rs8.EOF = False Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If

        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ExpTableStru.MFA)
        If Rs6.EOF = False Then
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
            ' An ODRNBR that is blank after trimming is also treated as empty.
            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then
                MODNB = Rs6.Fields("ODRNBR").Value
            Else
                MODNB = ""
            End If
            ' Each backfill calls Update on its own, so a record with both fields blank is written
            ' twice.
            If IsDBNull(Rs6.Fields("SNME").Value) OrElse Trim(Rs6.Fields("SNME").Value) = "" Then
                Rs6.Fields("SNME").Value = MSINM
                Rs6.Update()
            End If
            If IsDBNull(Rs6.Fields("PKNO").Value) OrElse Trim(Rs6.Fields("PKNO").Value) = "" Then
                Rs6.Fields("PKNO").Value = OPKBT
                Rs6.Update()
            End If
        Else
            ' With no Rs6 match every shared value is reset, including the name just found in Rs8.
            MADV = 0
            MADR = 0
            MADU = 0
            MODAM = 0
            MODNE = 0
            MODNT = 0
            MODDA = 0
            MSINM = ""
            MODNB = ""
        End If
    End Sub
End Class
