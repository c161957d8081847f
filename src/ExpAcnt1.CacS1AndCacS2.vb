' Builds one account line of a report from stored records for the account code held in ACFA. CacS1
' looks up the short name in Rs8 and the advance, order and discount figures in Rs6, and keeps
' them in form-level variables, using zero or a fallback percentage when no Rs6 record exists.
' CacS2 then writes those values onto the current Rs5 record. It works out the discount, net, tax
' and invoice amounts and saves the record. It adds them to the running AllNetAmt, AllTaxAmt and
' AllTtlAmt totals. CacS2 reads what CacS1 left behind, so CacS1 must run first for the same ACFA.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    Public Sub CacS1()
        Rs8.Requery()
        Rs8.Index = "CODE"
        ' Requery refreshes the recordset first. Seek with adSeekFirstEQ moves to the first record
        ' whose CODE index key equals ACFA, and EOF afterwards means there is no such record.
        Rs8.Seek(ACFA, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ACFA, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs6.EOF Then
            ' Each amount that is Null in the database is read as 0.
            If Not IsDBNull(Rs6.Fields("ADVAMT").Value) Then
                MADV = Rs6.Fields("ADVAMT").Value
            Else
                MADV = 0.0
            End If
            If Not IsDBNull(Rs6.Fields("ADVREST").Value) Then
                MADR = Rs6.Fields("ADVREST").Value
            Else
                MADR = 0.0
            End If
            If Not IsDBNull(Rs6.Fields("ADVUSED").Value) Then
                MADU = Rs6.Fields("ADVUSED").Value
            Else
                MADU = 0.0
            End If
            If Not IsDBNull(Rs6.Fields("ODRAMT").Value) Then
                MODAM = Rs6.Fields("ODRAMT").Value
            Else
                MODAM = 0.0
            End If
            If Not IsDBNull(Rs6.Fields("NETAMT").Value) Then
                MODNE = Rs6.Fields("NETAMT").Value
            Else
                MODNE = 0.0
            End If
            If Not IsDBNull(Rs6.Fields("DSCNT").Value) Then
                MODNT = Rs6.Fields("DSCNT").Value
            Else
                MODNT = 0.0
            End If
            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) Then
                MODDA = Rs6.Fields("DSCNTAMT").Value
            Else
                MODDA = 0.0
            End If
            ' A stored percentage of 0 counts as missing and leaves UNIP at 0. The fallback
            ' percentage below is used only when Rs6 has no record at all.
            If Not IsDBNull(Rs6.Fields("UNPCNT").Value) AndAlso Rs6.Fields("UNPCNT").Value <> 0 Then
                UNIP = Rs6.Fields("UNPCNT").Value

            Else
                UNIP = 0.0
            End If
            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then
                MODNB = Rs6.Fields("ODRNBR").Value
            Else
                MODNB = ""
            End If
            ' A blank name in Rs6 is filled from Rs8 and saved at once. MSINM may itself be ""
            ' when Rs8 had no match.
            If IsDBNull(Rs6.Fields("SNME").Value) OrElse Trim(Rs6.Fields("SNME").Value) = "" Then

                Rs6.Fields("SNME").Value = MSINM
                Rs6.Update()

            End If
        Else
            ' Every value is reset so that figures from the previously looked-up code do not carry
            ' over.
            MADV = 0.0
            MADR = 0.0
            MADU = 0.0
            MODAM = 0.0
            MODNE = 0.0
            MODNT = 0.0
            MODDA = 0.0
            ' The percentage falls back to the one entered on the start screen, as CmdPrt set it.
            If PRTFORM = "CAC" Then UNIP = Text51.Text Else UNIP = 100
            MSINM = ""
            MODNB = ""
        End If


    End Sub


    ''' <summary>
    ''' Works on whichever Rs5 record is current, so the caller must position Rs5 before calling.
    ''' </summary>
    Public Sub CacS2()

        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""

        End If


        Dim i As Integer

        For i = 0 To Rs5.Fields.Count - 1
            If IsDBNull(Rs5.Fields(i)) Then
                If Rs5.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs5.Fields(i).Value = ""
                Else
                    Rs5.Fields(i).Value = 0
                End If
            End If

        Next
        Rs5.Fields("CODE").Value = ACFA
        Rs5.Fields("SNME").Value = MSINM
        ' SAMT is rounded to a whole number and written back. All the amounts below are then based
        ' on the rounded value.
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
        ' Example: SAMT 1000 and MODNT 5 give a discount of 50. With UNIP 80, the net is
        ' (950*80)/100 = 760. With Mtax 0.1, the tax is 76 and the invoice total is 836.
        Rs5.Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        Dim PDCAMT As Object = CDbl(Format((SAMT * MODNT) / 100, "#########0"))
        ' The net, tax and invoice amounts are filled in when TFRMRK is Null. When TFRMRK is
        ' anything but exactly "N " with its trailing space, they are filled in only if no net
        ' amount is stored yet, or if PREO is "Y" or "y" to force a recalculation.
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            If Rs5.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) OrElse Rs5.Fields("UNNETAMT").Value = 0 Then

                    Rs5.Fields("UNPCNT").Value = UNIP
                    Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCAMT) * UNIP) / 100, "#########0"))
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCAMT) * UNIP) / 100) * Mtax, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCAMT) * UNIP) / 100) * Mtax, "#########0"))
                Else
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        Rs5.Fields("UNPCNT").Value = UNIP
                        Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCAMT) * UNIP) / 100, "#########0"))
                        Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCAMT) * UNIP) / 100) * Mtax, "#########0"))
                        Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCAMT) * UNIP) / 100) * Mtax, "#########0"))
                    End If
                End If
            End If

        Else
            Rs5.Fields("TFRMRK").Value = ""
            Rs5.Fields("UNPCNT").Value = UNIP
            Rs5.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - PDCAMT) * UNIP) / 100, "#########0"))
            Rs5.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - PDCAMT) * UNIP) / 100) * Mtax, "#########0"))
            Rs5.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - PDCAMT) * UNIP) / 100, "#########0")) + CDbl(Format((((SAMT - PDCAMT) * UNIP) / 100) * Mtax, "#########0"))
        End If
        Rs5.Update()
        ' The totals are read back from the saved fields. They include amounts left unchanged when
        ' no recalculation happened, and they keep adding up across calls.
        AllNetAmt += Rs5.Fields("UNNETAMT").Value
        AllTaxAmt += Rs5.Fields("UNTAXAMT").Value
        AllTtlAmt += Rs5.Fields("UNINVAMT").Value

    End Sub

End Class
