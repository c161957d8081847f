' CacS1 looks up the account code in ACFA in Rs8 for a short name and in Rs6 for advance, order
' and discount figures, and keeps them in form-level fields, which are zero or empty when no row
' matches. It also fills a blank SNME or PKNO in Rs6. CacS2 copies those fields and the current
' SAMT into the current Rs5 row. It works out a discount and a UNIP-percent share of the
' discounted amount with 5% tax, saves the row and adds the results to running totals. CacS2
' reuses what CacS1 cached, so calling CacS1 first for the same ACFA keeps the two in step.
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form


    Sub CacS1()
        ' Requery refreshes the recordset before Seek positions it on the CODE index, and EOF
        ' after the Seek means no row matched.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        If Not Rs8.EOF Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If


        ' Same lookup on Rs6, which holds the per-account amounts that CacS2 later copies.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ACFA)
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
            ' A blank order number is normalized to an empty string, not kept as spaces.
            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then
                MODNB = Rs6.Fields("ODRNBR").Value
            Else
                MODNB = ""
            End If

            ' A missing SNME is filled from the Rs8 name and saved at once; if Rs8 had no match,
            ' the value written is an empty string.
            If IsDBNull(Rs6.Fields("SNME").Value) OrElse Trim(Rs6.Fields("SNME").Value) = "" Then

                Rs6.Fields("SNME").Value = MSINM

                Rs6.Update()
            End If
            If Not IsDBNull(Rs6.Fields("UNINVNBR").Value) AndAlso Trim(Rs6.Fields("UNINVNBR").Value) <> "" Then
                MUNIB = Rs6.Fields("UNINVNBR").Value
            Else
                MUNIB = ""
            End If

            ' A blank PKNO is filled with OPKBT and saved immediately.
            If IsDBNull(Rs6.Fields("PKNO").Value) OrElse Trim(Rs6.Fields("PKNO").Value) = "" Then

                Rs6.Fields("PKNO").Value = OPKBT

                Rs6.Update()
            End If

        Else
            ' With no Rs6 row, every cached value is reset so figures from the previous account
            ' cannot carry into CacS2.
            MADV = 0
            MADR = 0
            MADU = 0
            MODAM = 0
            MODNE = 0
            MODNT = 0
            MODDA = 0

            MSINM = ""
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

        Dim DISCNT As Object

        For I As Integer = 0 To Rs5.Fields.Count - 1
            If IsDBNull(Rs5.Fields(I)) Then
                If Rs5.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs5.Fields(I).Value = ""
                Else
                    Rs5.Fields(I).Value = 0
                End If
            End If
        Next


        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        ' The "#########0" format rounds to a whole number, and SAMT is overwritten so every later
        ' calculation uses the rounded amount, e.g. 1234.6 becomes 1235.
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

        'added to print order number in fact -----From HERE-----
        Rs5.Fields("ODRNBR").Value = MODNB

        '----- Till HERE -----

        Rs5.Fields("UNINVNBR").Value = MUNIB
        ' Discount is SAMT times the MODNT percentage, rounded. For example, SAMT 1000 and MODNT 5
        ' give 50.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        DISCNT = CDbl(Format((SAMT * MODNT) / 100, "#########0"))

        ' A null TFRMRK is blanked and the amounts are computed. A value other than "N " (with a
        ' trailing space) computes them only when UNNETAMT is empty or zero, or when PREO is Y or
        ' y.
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then

                If IsDBNull(Rs5.Fields("UNNETAMT").Value) Or Rs5.Fields("UNNETAMT").Value = 0 Then

                    Rs5.Fields("UNPCNT").Value = UNIP
                    ' With SAMT 1000, discount 50 and UNIP 10, net is 95 and tax 4.75 rounds to 5,
                    ' giving an invoice amount of 100. Net and tax are rounded separately before
                    ' being added.
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DISCNT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - DISCNT) * UNIP) / 100) * 0.05), "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - DISCNT) * UNIP) / 100, "#########0")) + CDbl(Format(((((SAMT - DISCNT) * UNIP) / 100) * 0.05), "#########0"))
                Else
                    If (Trim(PREO) = "Y") Or (Trim(PREO) = "y") Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DISCNT) * UNIP) / 100, "#########0"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - DISCNT) * UNIP) / 100) * 0.05), "#########0"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - DISCNT) * UNIP) / 100, "#########0")) + CDbl(Format(((((SAMT - DISCNT) * UNIP) / 100) * 0.05), "#########0"))
                    End If
                End If
            End If
        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - DISCNT) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - DISCNT) * UNIP) / 100) * 0.05), "#########0"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - DISCNT) * UNIP) / 100, "#########0")) + CDbl(Format(((((SAMT - DISCNT) * UNIP) / 100) * 0.05), "#########0"))
        End If
        Rs5.Update()
        ' The totals read the saved row, so rows whose amounts were not recomputed still add their
        ' stored values.
        AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
        AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
        AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value

    End Sub

End Class
