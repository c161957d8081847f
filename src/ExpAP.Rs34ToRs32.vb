' Copies records out of the Rs34 recordset into Rs32, Rs33 and Rs37, and inserts or updates a
' single Rs34 row from values held on the form. Rs34ToRs32 first reads one Rs34 row under the
' ACCT4 index into the shared MAdoOdrAcnt fields. It then walks every row under the UNIN index,
' reloading those fields for each row before writing them out. Rows whose ACCT4 is "2211" are
' written to Rs32 and Rs33, and every row is written to Rs37. Rs34ToRs36 seeks Rs34 on a key built
' from the same shared fields, so those fields must be set before it runs.
Imports ADODB

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Sub Rs34ToRs32()
        ' A flag equal to "Y" marks that recordset as already open; for any other value the open
        ' routine runs, so the AddNew calls below have a recordset to write to.
        If RsOp37 = "Y" Then Else Call OpenRs37()
        If RsOp33 = "Y" Then Else Call OpenRS33()

        ' Requery reloads Rs34 before the index is chosen, so the first-row read below sees
        ' current data in ACCT4 order.
        Rs34.Requery()
        Rs34.Index = "ACCT4"
        ' MoveFirst is skipped only when EOF and BOF are both true, which means Rs34 has no rows.
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveFirst()
        ' These first-row values seed the shared fields. WATERNO and WATERNO8 are set only in this
        ' block, so every row copied by the loop carries the first row's WATERNO values.
        MAdoOdrAcntAP8WITEMREC = Rs34("WATERITMREC").Value
        MAdoOdrAcntAP8ACCT4 = Rs34("ACCT4").Value
        If RsOp32 = "Y" Then
        Else
            If MADOPIMORETLE = "ADEL" Then MsgBox("MADOPIMORETLE為ADEL")
            Call OpenRS32()
        End If
        MAdoOdrAcntAP8ARDATEPOSINO = Rs34("ARDATEPOSINO").Value
        MAdoOdrAcntA8PCUNINVAMTARNO = Rs34("UNINVAMTARNO").Value
        ' Mid is 1-based, so this takes characters 9 to 12. For example, "ABCDEFGHIJKL" gives
        ' "IJKL". Inside the loop, this field is read from its own UNINVAMTARFOUR column instead.
        MAdoOdrAcntA8PCUNINVAMTARFOUR = Mid(Rs34("UNINVAMTARNO").Value, 9, 4)

        ' A WATERNO equal to Nothing is stored as an empty string, so WATERNO is never left empty
        ' of a string value.
        If Rs34("WATERNO").Value = Nothing Then
            MAdoOdrAcntAP8WATER = ""
        Else
            MAdoOdrAcntAP8WATER = Rs34("WATERNO").Value
        End If

        MAdoOdrAcntAP8WATERNO8 = Mid(Rs34("WATERNO").Value, 1, 8)
        MAdoOdrAcntAP8ARDATE = Rs34("ARDATE").Value
        MAdoOdrAcntAP8ARDATEPOSI = Rs34("ARDATEPOSI").Value
        MAdoOdrAcntAP8ARDATEP = Rs34("ARDATEP").Value
        MAdoOdrAcntAP8ARDATEA = Rs34("ARDATEA").Value
        MAdoOdrAcntAP8CODE = Rs34("CODE").Value

        MAdoOdrAcntAP8SNME = Rs34("SNME").Value
        MAdoOdrAcntAP8PINUMBER = Rs34("PINUMBER").Value
        MAdoOdrAcntAP8PKNO = Rs34("PKNO").Value
        MAdoOdrAcntAP8UNINVAMT = Rs34("UNINVAMT").Value

        Rs34.Requery()
        ' The loop uses the UNIN index, so rows are copied in that order rather than in ACCT4
        ' order.
        Rs34.Index = "UNIN"
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveFirst()
        While Not Rs34.EOF
            MAdoOdrAcntAP8WITEMREC = Rs34("WATERITMREC").Value
            MAdoOdrAcntAP8ACCT4 = Rs34("ACCT4").Value
            MAdoOdrAcntAP8ARDATEPOSINO = Rs34("ARDATEPOSINO").Value
            MAdoOdrAcntA8PCUNINVAMTARNO = Rs34("UNINVAMTARNO").Value
            MAdoOdrAcntA8PCUNINVAMTARFOUR = Rs34("UNINVAMTARFOUR").Value
            MAdoOdrAcntAP8ARDATE = Rs34("ARDATE").Value
            MAdoOdrAcntAP8ARDATEPOSI = Rs34("ARDATEPOSI").Value
            MAdoOdrAcntAP8ARDATEP = Rs34("ARDATEP").Value
            MAdoOdrAcntAP8ARDATEA = Rs34("ARDATEA").Value
            MAdoOdrAcntAP8CODE = Rs34("CODE").Value

            MAdoOdrAcntAP8SNME = Rs34("SNME").Value
            MAdoOdrAcntAP8PINUMBER = Rs34("PINUMBER").Value
            MAdoOdrAcntAP8PKNO = Rs34("PKNO").Value
            MAdoOdrAcntAP8UNINVAMT = Rs34("UNINVAMT").Value

            ' Only rows whose ACCT4 is "2211" get a copy in Rs32 and Rs33; other rows go to Rs37
            ' alone.
            If Rs34.Fields("ACCT4").Value = "2211" Then
                Rs32.AddNew()

                ' Every column is preset before the named assignments: adVarWChar columns to ""
                ' and any other type to 0. Columns not set below therefore keep these defaults
                ' when Update runs.
                For i As Integer = 0 To Rs32.Fields.Count - 1
                    If Rs32.Fields(i).Type = DataTypeEnum.adVarWChar Then
                        Rs32(i).Value = ""
                    Else
                        Rs32(i).Value = 0
                    End If
                Next

                Rs32("WATERITMREC").Value = MAdoOdrAcntAP8WITEMREC
                Rs32("ACCT4").Value = MAdoOdrAcntAP8ACCT4
                Rs32("ARDATEPOSINO").Value = MAdoOdrAcntAP8ARDATEPOSINO
                Rs32("UNINVAMTARNO").Value = MAdoOdrAcntA8PCUNINVAMTARNO
                Rs32("UNINVAMTARFOUR").Value = MAdoOdrAcntA8PCUNINVAMTARFOUR
                Rs32("WATERNO").Value = MAdoOdrAcntAP8WATER
                Rs32("WATERNO8").Value = MAdoOdrAcntAP8WATERNO8
                Rs32("ARDATE").Value = MAdoOdrAcntAP8ARDATE
                Rs32("ARDATEPOSI").Value = MAdoOdrAcntAP8ARDATEPOSI

                Rs32("ARDATEP").Value = MAdoOdrAcntAP8ARDATEP
                Rs32("ARDATEA").Value = MAdoOdrAcntAP8ARDATEA
                Rs32("CODE").Value = MAdoOdrAcntAP8CODE

                Rs32("SNME").Value = MAdoOdrAcntAP8SNME
                Rs32("PINUMBER").Value = MAdoOdrAcntAP8PINUMBER
                Rs32("PKNO").Value = MAdoOdrAcntAP8PKNO
                Rs32("UNINVAMT").Value = MAdoOdrAcntAP8UNINVAMT
                Rs32.Update()

                Rs33.AddNew()
                For i As Integer = 0 To Rs33.Fields.Count - 1
                    If Rs33.Fields(i).Type = DataTypeEnum.adVarWChar Then
                        Rs33(i).Value = ""
                    Else
                        Rs33(i).Value = 0
                    End If
                Next
                Rs33("WATERITMREC").Value = MAdoOdrAcntAP8WITEMREC
                Rs33("ACCT4").Value = MAdoOdrAcntAP8ACCT4
                ' Unlike Rs32, Rs33 rebuilds ARDATEPOSINO from ARDATE formatted as yyyyMMdd
                ' followed by the trimmed ARDATEPOSI. An eight-digit date plus "0007" gives a
                ' 12-character key.
                Rs33("ARDATEPOSINO").Value = Trim(Trim(Format(MAdoOdrAcntAP8ARDATE, "yyyyMMdd") + Trim(MAdoOdrAcntAP8ARDATEPOSI)))
                Rs33("UNINVAMTARNO").Value = MAdoOdrAcntA8PCUNINVAMTARNO
                Rs33("UNINVAMTARFOUR").Value = MAdoOdrAcntA8PCUNINVAMTARFOUR
                Rs33("WATERNO").Value = MAdoOdrAcntAP8WATER
                Rs33("WATERNO8").Value = MAdoOdrAcntAP8WATERNO8
                Rs33("ARDATE").Value = MAdoOdrAcntAP8ARDATE
                Rs33("ARDATEPOSI").Value = MAdoOdrAcntAP8ARDATEPOSI

                Rs33("ARDATEP").Value = MAdoOdrAcntAP8ARDATEP
                Rs33("ARDATEA").Value = MAdoOdrAcntAP8ARDATEA
                Rs33("CODE").Value = MAdoOdrAcntAP8CODE
                Rs33("SNME").Value = MAdoOdrAcntAP8SNME
                Rs33("PINUMBER").Value = MAdoOdrAcntAP8PINUMBER
                Rs33("PKNO").Value = MAdoOdrAcntAP8PKNO
                Rs33("UNINVAMT").Value = MAdoOdrAcntAP8UNINVAMT
                Rs33.Update()

            Else
            End If


            ' This write sits outside the ACCT4 test, so each Rs34 row adds exactly one Rs37
            ' record.
            Rs37.AddNew()
            For i As Integer = 0 To Rs37.Fields.Count - 1
                If Rs37.Fields(i).Type = DataTypeEnum.adVarWChar Then
                    Rs37(i).Value = ""
                Else
                    Rs37(i).Value = 0
                End If
            Next
            Rs37("WATERITMREC").Value = MAdoOdrAcntAP8WITEMREC
            Rs37("ACCT4").Value = MAdoOdrAcntAP8ACCT4
            Rs37("ARDATEPOSINO").Value = MAdoOdrAcntAP8ARDATEPOSINO
            ' Rs37's ARDATEPOSI comes from characters 9 to 12 of ARDATEPOSINO, not from the
            ' ARDATEPOSI column read above.
            Rs37("ARDATEPOSI").Value = Mid(MAdoOdrAcntAP8ARDATEPOSINO, 9, 4)
            Rs37("UNINVAMTARNO").Value = MAdoOdrAcntA8PCUNINVAMTARNO
            Rs37("UNINVAMTARFOUR").Value = MAdoOdrAcntA8PCUNINVAMTARFOUR
            Rs37("WATERNO").Value = MAdoOdrAcntAP8WATER
            Rs37("WATERNO8").Value = MAdoOdrAcntAP8WATERNO8
            Rs37("ARDATE").Value = MAdoOdrAcntAP8ARDATE

            Rs37("ARDATEP").Value = MAdoOdrAcntAP8ARDATEP
            Rs37("ARDATEA").Value = MAdoOdrAcntAP8ARDATEA
            Rs37("CODE").Value = MAdoOdrAcntAP8CODE
            Rs37("SNME").Value = MAdoOdrAcntAP8SNME
            Rs37("PINUMBER").Value = MAdoOdrAcntAP8PINUMBER
            Rs37("PKNO").Value = MAdoOdrAcntAP8PKNO
            ' CDbl converts the amount to Double before storing it, and it throws if the value is
            ' not numeric.
            Rs37("UNINVAMT").Value = CDbl(MAdoOdrAcntAP8UNINVAMT)
            Rs37.Update()

            ' MoveNext advances the cursor, and the While condition ends the loop once EOF is
            ' reached.
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()
        End While

        MsgBox("已經做完")

    End Sub

    ''' <summary>
    ''' Inserts or updates one Rs34 row from the shared fields, matching on ACCT4, MADOPIMORETLE and
    ''' ARDATEPOSINO.
    ''' </summary>
    Sub Rs34ToRs36()

        Rs34.Requery()
        Rs34.Index = "ACCT4"
        ' Seek with adSeekFirstEQ needs an indexed recordset. When no row matches the three key
        ' values, the cursor lands at EOF, and that is what selects the insert branch.
        Rs34.Seek({MAdoOdrAcntAP8ACCT4, MADOPIMORETLE, MAdoOdrAcntAP8ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)

        If Rs34.EOF Then
            Rs34.AddNew()

            For i As Integer = 0 To Rs34.Fields.Count - 1
                If Rs34.Fields(i).Type = DataTypeEnum.adVarWChar Then
                    Rs34(i).Value = ""
                Else
                    Rs34(i).Value = 0
                End If
            Next

            ' ITMREC is set only on insert: the grid's zero-based current row index plus one, so
            ' grid row 0 gives 1.
            Rs34("ITMREC").Value = Dgd8.CurrentCell.RowIndex + 1.0
            Rs34("ACCT4").Value = MAdoOdrAcntAP8ACCT4
            Rs34("ARDATEPOSINO").Value = MAdoOdrAcntAP8ARDATEPOSINO
            Rs34("ARDATE").Value = MAdoOdrAcntAP8ARDATE
            ' ARDATEPOSI is again characters 9 to 12 of ARDATEPOSINO, so ARDATEPOSINO needs at
            ' least 12 characters to fill it.
            Rs34("ARDATEPOSI").Value = Mid(MAdoOdrAcntAP8ARDATEPOSINO, 9, 4)
            Rs34("ARDATEP").Value = MAdoOdrAcntAP8ARDATEP
            Rs34("ARDATEA").Value = MAdoOdrAcntAP8ARDATEA
            Rs34("CODE").Value = MAdoOdrAcntAP8CODE
            Rs34("SNME").Value = MAdoOdrAcntAP8SNME
            Rs34("PINUMBER").Value = MAdoOdrAcntAP8PINUMBER
            Rs34("PKNO").Value = MAdoOdrAcntAP8PKNO
            Rs34("UNINVAMT").Value = MAdoOdrAcntAP8UNINVAMT
            Rs34.Update()
        Else
            ' A found row is overwritten in place. Its ITMREC and any columns not listed here keep
            ' their existing values.
            Rs34("ACCT4").Value = MAdoOdrAcntAP8ACCT4
            Rs34("ARDATEPOSINO").Value = MAdoOdrAcntAP8ARDATEPOSINO
            Rs34("ARDATE").Value = MAdoOdrAcntAP8ARDATE
            Rs34("ARDATEPOSI").Value = Mid(MAdoOdrAcntAP8ARDATEPOSINO, 9, 4)
            Rs34("ARDATEP").Value = MAdoOdrAcntAP8ARDATEP
            Rs34("ARDATEA").Value = MAdoOdrAcntAP8ARDATEA
            Rs34("CODE").Value = MAdoOdrAcntAP8CODE
            Rs34("SNME").Value = MAdoOdrAcntAP8SNME
            Rs34("PINUMBER").Value = MAdoOdrAcntAP8PINUMBER
            Rs34("PKNO").Value = MAdoOdrAcntAP8PKNO
            Rs34("UNINVAMT").Value = MAdoOdrAcntAP8UNINVAMT
            Rs34.Update()

        End If
    End Sub

    ''' <summary>
    ''' This method has no statements, so calling it changes nothing.
    ''' </summary>
    Sub Rs36ToRs37()


    End Sub
End Class
