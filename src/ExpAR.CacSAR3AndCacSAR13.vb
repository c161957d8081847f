' Writes one receivable row per call, copying order, advance and discount figures from shared form
' state and deriving the un-invoiced net, tax and total amounts from the shipped amount. CacSAR3
' fills Rs12 and CacSAR13 fills Rs13 with the same logic. Both read a position suffix from the
' current record of Rs5, so OpenTemOdracnt must have opened Rs5 and Rs5 must be on a record first.
' Each writer also rounds the shared SAMT to two decimals in place, so callers see the rounded
' value afterward.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills whichever Rs12 record is current and commits it with Update; nothing here moves or
    ''' adds a record, so the caller must position Rs12 first.
    ''' </summary>
    Public Sub CacSAR3()
        ' Rs8 is requeried and then searched on its CODE index for ACFA, but both outcomes set
        ' MSINM to an empty string, so SNME is always written blank.
        Rs8.Requery()
        Rs8.index = "CODE"
        Rs8.Seek(ACFA)
        If Not (Rs8.EOF = True) Then

            MSINM = ""
        Else
            MSINM = ""
        End If
        Rs12.Fields("ACCT4").Value = "1211"
        Rs12.Fields("PINUMBER").Value = OPKPI
        Rs12.Fields("CODE").Value = MADOPIMORETLE
        Rs12.Fields("SNME").Value = MSINM


        ' Format with this pattern rounds to two decimals with no grouping separators, and CDbl
        ' turns the text back into a number; SAMT is then overwritten with the same rounded value,
        ' so every amount below uses the rounded figure.
        Rs12.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        Rs12.Fields("PKODR").Value = ExpTableStru.PPINO
        Rs12.Fields("PKNO").Value = OPKBT
        Rs12.Fields("ADVAMT").Value = MADV
        Rs12.Fields("ADVREST").Value = MADR
        Rs12.Fields("ADVUSED").Value = MADU
        Rs12.Fields("ODRAMT").Value = MODAM
        Rs12.Fields("NETAMT").Value = MODNE
        Rs12.Fields("DSCNT").Value = MODNT
        Rs12.Fields("DSCNTAMT").Value = MODDA
        Rs12.Fields("ODRNBR").Value = MODNB
        ' PDCNTAMT and the local MODPDA hold the same discount, MODNT percent of SAMT; for example
        ' SAMT 1000 and MODNT 10 give 100.00.
        Rs12.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))

        Dim MODPDA

        MODPDA = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))

        ' When TFRMRK is null, the Else branch sets it to an empty string and computes the
        ' un-invoiced amounts unconditionally.
        If Not (IsDBNull(Rs12.Fields("TFRMRK").Value) = True) Then


            ' The comparison uses "N " with a trailing space; a row holding exactly that value
            ' keeps whatever UN fields it already has.
            If Rs12.Fields("TFRMRK").Value <> "N " Then
                ' Amounts are filled only when UNNETAMT is null or zero; with SAMT 1000, MODPDA
                ' 100, UNIP 50 and MtaxAR 0.05, UNNETAMT is 900 * 50 / 100 = 450.00, UNTAXAMT
                ' 22.50 and UNINVAMT 472.50.
                If IsDBNull(Rs12.Fields("UNNETAMT").Value) = True Or Rs12.Fields("UNNETAMT").Value = 0 Then
                    Rs12.Fields("UNPCNT").Value = UNIP
                    Rs12.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00"))
                    ' Tax is computed from the unrounded net and rounded on its own, and the total
                    ' adds the two rounded parts, so UNINVAMT equals UNNETAMT plus UNTAXAMT.
                    Rs12.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))
                    Rs12.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


                Else

                    ' An existing non-zero amount is recomputed only when the shared PREO flag is
                    ' Y in either case, ignoring surrounding spaces.
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then

                        Rs12.Fields("UNPCNT").Value = UNIP


                        Rs12.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00"))

                        Rs12.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


                        Rs12.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


                    End If
                End If
            End If
        Else
            Rs12.Fields("TFRMRK").Value = ""
            Rs12.Fields("UNPCNT").Value = UNIP
            Rs12.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00"))
            Rs12.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


            Rs12.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


        End If



        ' The AR number joins ARDATE formatted as eight digits (yyyyMMdd) with the UNINVAMTARFOUR
        ' value from Rs5's current record; ARDATEPOSINO below receives the same string.
        Rs12.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs12.Fields("ARDATE").Value = MAdoOdrAcntARARDate
        Rs12.Fields("ARDATEPOSI").Value = Trim(Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs12.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        ' ARDATEP and ARDATEA receive a fixed early date literal rather than being left null.
        Rs12.Fields("ARDATEP").Value = #1/1/1900#
        Rs12.Fields("ARDATEA").Value = #1/1/1900#

        Rs12.Fields("NRNO").Value = ""

        Rs12.Fields("BANKAC").Value = ""
        Rs12.Update()

    End Sub

    ''' <summary>
    ''' Runs the same steps as CacSAR3 against Rs13, so any change to the amount rules has to be
    ''' made in both methods to keep the two recordsets consistent.
    ''' </summary>
    Public Sub CacSAR13()
        Rs8.Requery()
        Rs8.index = "CODE"
        Rs8.Seek(ACFA)
        If Not (Rs8.EOF = True) Then

            MSINM = ""
        Else
            MSINM = ""
        End If
        Rs13.Fields("ACCT4").Value = "1211"
        Rs13.Fields("PINUMBER").Value = OPKPI
        Rs13.Fields("CODE").Value = MADOPIMORETLE
        Rs13.Fields("SNME").Value = MSINM


        Rs13.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        Rs13.Fields("PKODR").Value = ExpTableStru.PPINO
        Rs13.Fields("PKNO").Value = OPKBT
        Rs13.Fields("ADVAMT").Value = MADV
        Rs13.Fields("ADVREST").Value = MADR
        Rs13.Fields("ADVUSED").Value = MADU
        Rs13.Fields("ODRAMT").Value = MODAM
        Rs13.Fields("NETAMT").Value = MODNE
        Rs13.Fields("DSCNT").Value = MODNT
        Rs13.Fields("DSCNTAMT").Value = MODDA
        Rs13.Fields("ODRNBR").Value = MODNB
        Rs13.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))

        Dim MODPDA

        MODPDA = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))


        If Not (IsDBNull(Rs13.Fields("TFRMRK").Value) = True) Then


            If Rs13.Fields("TFRMRK").Value <> "N " Then
                If IsDBNull(Rs13.Fields("UNNETAMT").Value) = True Or Rs13.Fields("UNNETAMT").Value = 0 Then
                    Rs13.Fields("UNPCNT").Value = UNIP
                    Rs13.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00"))
                    Rs13.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


                    Rs13.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))

                Else

                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then

                        Rs13.Fields("UNPCNT").Value = UNIP


                        Rs13.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00"))

                        Rs13.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


                        Rs13.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


                    End If
                End If
            End If

        Else
            Rs13.Fields("TFRMRK").Value = ""
            Rs13.Fields("UNPCNT").Value = UNIP
            Rs13.Fields("UNNETAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00"))
            Rs13.Fields("UNTAXAMT").Value = CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))


            Rs13.Fields("UNINVAMT").Value = CDbl(Format(((SAMT - MODPDA) * UNIP) / 100, "#########0.00")) + CDbl(Format((((SAMT - MODPDA) * UNIP) / 100) * MtaxAR, "#########0.00"))

        End If



        Rs13.Fields("UNINVAMTARNO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs13.Fields("ARDATE").Value = MAdoOdrAcntARARDate
        Rs13.Fields("ARDATEPOSI").Value = Trim(Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs13.Fields("ARDATEPOSINO").Value = Trim(Format(MAdoOdrAcntARARDate, "yyyyMMdd") & Rs5.Fields("UNINVAMTARFOUR").Value)
        Rs13.Fields("ARDATEP").Value = #1/1/1900#
        Rs13.Fields("ARDATEA").Value = #1/1/1900#

        Rs13.Fields("NRNO").Value = ""

        Rs13.Fields("BANKAC").Value = ""

        Rs13.Update()

    End Sub
    ''' <summary>
    ''' OTemAcntDirAR, PINO and PSWD must be set before this call, since they form the database path
    ''' and password.
    ''' </summary>
    Public Sub OpenTemOdracnt()
        TODES = "TEM"

        Call AdoOdrAcntAR()
        ' The trailing semicolon closes the Data Source part, so the password clause can be
        ' appended directly in the connection string.
        Mdb5 = OTemAcntDirAR & PINO & ".MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset

        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & _
                "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side cursor together with the CODEPINO index is what ADO needs for callers to
        ' use Seek on Rs5.
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs5.Index = "CODEPINO"

        SqlString5 = "TABLE1"
        ' &H200 is adCmdTableDirect, which opens TABLE1 directly as a table as Index and Seek
        ' require; the keyset cursor and optimistic locking allow edits.
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, &H200)
        ' RsOp5 records that Rs5 is now open.
        RsOp5 = "Y"
    End Sub

End Class
