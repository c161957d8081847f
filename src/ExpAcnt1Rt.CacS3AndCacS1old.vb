' CacS3 looks up a name by the code in ACFA in Rs8 and fills the current Rs5 record with
' whole-number amounts, advance and order figures and a discount-based "UN" breakdown, then saves
' it. CacS1old looks up the code in MFA in Rs8 and Rs6 and loads Rs6's advance and order figures
' into MADV, MADR, MADU, MODAM, MODNE, MODNT, MODDA and MODNB, filling a null with 0 or "". CacS3
' writes those same variables as they stand, so they must be loaded before it runs.
Imports System.IO 'For File Control
Imports ADODB
Imports ADOX
Imports JRO
Imports System.Exception
Partial Public Class ExpAcnt1Rt
    Inherits Form

    ''' <summary>
    ''' CacS3 rounds each of these to a whole number and stores the rounded value back, so later
    ''' reads see the rounded amount.
    ''' </summary>
    Dim SAMT, SINSTKAMT, SOUTSTKAMT As Object
    ''' <summary>
    ''' CacS3 writes this into PINUMBER.
    ''' </summary>
    Dim OPKPI As String
    'Custom

    Public Sub CacS3()
        With Rs8
            ' Requery refreshes the recordset before the Seek so that recently saved codes can be
            ' found.
            .Requery(-1)
            .Index = "CODE"
            ' Seek uses the index set just above; with no match the recordset is at EOF and the
            ' name falls back to "".
            .Seek(ACFA, SeekEnum.adSeekFirstEQ) 'Seek CODE on Rs8  
            If Not Rs8.EOF = True Then
                MSINM = Rs8.Fields("SNME").Value
            Else
                MSINM = ""
            End If
        End With
        ' No AddNew is made here, so every field goes into whichever record Rs5 is on, and the
        ' Update at the end commits them.
        With Rs5
            ''''Get actual name from sindiv file ''''''' 
            'Defualt Values
            .Fields("PINUMBER").Value = OPKPI
            .Fields("CODE").Value = ACFA
            .Fields("SNME").Value = MSINM
            ' The "#########0" format drops the decimals with rounding, e.g. 1234.56 becomes 1235.
            .Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0"))
            SAMT = CDbl(Format(SAMT, "#########0"))
            .Fields("PSTKAMT").Value = CDbl(Format(SINSTKAMT, "#########0"))
            SINSTKAMT = CDbl(Format(SINSTKAMT, "#########0"))
            .Fields("STAMT").Value = CDbl(Format(SOUTSTKAMT, "#########0"))
            SOUTSTKAMT = CDbl(Format(SOUTSTKAMT, "#########0"))
            .Fields("PKODR").Value = PPINO
            .Fields("PKNO").Value = OPKBT
            .Fields("ADVAMT").Value = MADV
            .Fields("ADVREST").Value = MADR
            .Fields("ADVUSED").Value = MADU
            .Fields("ODRAMT").Value = MODAM
            .Fields("NETAMT").Value = MODNE
            .Fields("DSCNT").Value = MODNT
            .Fields("DSCNTAMT").Value = MODDA
            .Fields("ODRNBR").Value = MODNB
            ' With SAMT 1000 and MODNT 5 the percentage discount is 50, and PDAMT keeps it for the
            ' UN figures.
            .Fields("PDCNTAMT").Value = CDbl(Format((SAMT * MODNT / 100), "#########0")) 'Percentage Discount
            Dim PDAMT As Object = CDbl(Format((SAMT * MODNT / 100), "#########0"))
            ' UN fields are filled when TFRMRK is null, or when it is anything other than exactly
            ' "N " and UNNETAMT is null or 0 or PREO is Y; on an exact "N " they are left
            ' untouched.
            If IsDBNull(.Fields("TFRMRK").Value) = False Then
                If .Fields("TFRMRK").Value <> "N " Then
                    If (IsDBNull(.Fields("UNNETAMT").Value) OrElse .Fields("UNNETAMT").Value = 0) Then
                        .Fields("UNPCNT").Value = UNIP
                        ' With SAMT 1000, PDAMT 50 and UNIP 10, UNNETAMT is 95; Mtax is a plain
                        ' multiplier, so 0.05 gives UNTAXAMT 5 (4.75 rounded).
                        .Fields("UNNETAMT").Value = CDbl(Format((((SAMT - PDAMT) * (UNIP)) / 100), "#########0"))
                        .Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - PDAMT) * (UNIP)) / 100) * Mtax), "#########0"))
                        ' The invoice amount adds the two separately rounded values, 95 + 5 = 100,
                        ' rather than rounding their sum.
                        .Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDAMT) * (UNIP)) / 100), "#########0")) + CDbl(Format(((((SAMT - PDAMT) * (UNIP)) / 100) * Mtax), "#########0"))
                    Else
                        ' A PREO of Y or y forces a recalculation that overwrites UN amounts
                        ' already present.
                        If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                            .Fields("UNPCNT").Value = UNIP
                            .Fields("UNNETAMT").Value = CDbl(Format((((SAMT - PDAMT) * (UNIP)) / 100), "#########0"))
                            .Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - PDAMT) * (UNIP)) / 100) * Mtax), "#########0"))
                            .Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDAMT) * (UNIP)) / 100), "#########0")) + CDbl(Format(((((SAMT - PDAMT) * (UNIP)) / 100) * Mtax), "#########0"))
                        End If
                    End If
                End If
            Else
                ' A null remark becomes "", so later runs take the non-null branch.
                .Fields("TFRMRK").Value = ""
                .Fields("UNPCNT").Value = UNIP
                .Fields("UNNETAMT").Value = CDbl(Format((((SAMT - PDAMT) * (UNIP)) / 100), "#########0"))
                .Fields("UNTAXAMT").Value = CDbl(Format(((((SAMT - PDAMT) * (UNIP)) / 100) * Mtax), "#########0"))
                .Fields("UNINVAMT").Value = CDbl(Format((((SAMT - PDAMT) * (UNIP)) / 100), "#########0")) + CDbl(Format(((((SAMT - PDAMT) * (UNIP)) / 100) * Mtax), "#########0"))
            End If

            .Update()
        End With
    End Sub

    Sub CacS1old()
        With Rs8
            .Requery(-1)
            .Index = "CODE"
            .Seek(MFA, SeekEnum.adSeekFirstEQ) 'Seek CODE on Rs8  
            If Not Rs8.EOF = True Then
                MSINM = Rs8.Fields("SNME").Value
            Else
                MSINM = ""
            End If
        End With


        With Rs6
            .Requery(-1)
            .Index = "CODE"
            .Seek(MFA, SeekEnum.adSeekFirstEQ) 'Seek CODE on Rs6  
            ' On a match, each figure field that is null becomes 0.
            If Not Rs6.EOF = True Then
                ''''Get Advance & Rest Advance ''''''' 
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
                ''''Get Actual Amount & Netamt & Dsct & Dsctamt & order & order# ''''''' 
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
                ' A null or blank order number becomes "".
                If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Trim(CStr(Rs6.Fields("ODRNBR").Value)) <> "" Then
                    MODNB = Rs6.Fields("ODRNBR").Value
                Else
                    MODNB = ""
                End If

                'Update SNme
                If IsDBNull(Rs6.Fields("SNME").Value) OrElse Trim(CStr(Rs6.Fields("SNME").Value)) = "" Then
                    ' SNME is filled from the Rs8 lookup only when it is blank, and each back-fill
                    ' is saved with its own Update.
                    Rs6.Fields("SNME").Value = MSINM
                    Rs6.Update()
                End If

                'Update Pk No
                If IsDBNull(Rs6.Fields("PKNO").Value) OrElse Trim(CStr(Rs6.Fields("PKNO").Value)) = "" Then
                    Rs6.Fields("PKNO").Value = OPKBT
                    Rs6.Update()
                End If
            Else
                ' With no Rs6 match every figure is reset, including the name already found in
                ' Rs8.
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
        End With

    End Sub
End Class
