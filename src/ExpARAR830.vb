' Copies accounts-receivable rows from the Rs14 recordset into other ADO recordsets on the ExpAR
' form, and writes one Rs14 row from form-level values. RS14ToRS12 walks every Rs14 row and holds
' each row's columns in the shared MAdoOdrAcntAR8 fields. It appends a copy of every row to Rs17,
' and a copy to Rs12 and Rs13 only when ACCT4 is "1211". RS14ToRS16 seeks Rs14 by a three-part
' key, then inserts or overwrites that row from those same shared fields, so it writes whatever
' values were last placed in them. Each OpenRSnn routine runs only when the matching RsOpnn flag
' is not "Y".
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub RS14ToRS12()

        ' Rs17 and Rs13 must be open before the loop adds rows to them; their open routines are
        ' skipped when the flag already reads "Y".
        If RsOp17 = "Y" Then
        Else
            Call OpenRS17()
        End If
        If RsOp13 = "Y" Then
        Else
            Call OpenRS13()
        End If

        ' Requery refreshes Rs14 before reading. If Rs14 has no rows, the method leaves before
        ' opening Rs12 or writing anything, and shows no message.
        Rs14.Requery()
        Rs14.Index = "ACCT4"
        If Rs14.EOF And Rs14.BOF Then
            Exit Sub
        Else
            Rs14.MoveFirst()
        End If
        ' Reads the first row in ACCT4 order. These values are overwritten for each row in the
        ' loop.
        MAdoOdrAcntAR8WITEMREC = Rs14.Fields("WATERITMREC").Value
        MAdoOdrAcntAR8ACCT4 = Rs14.Fields("ACCT4").Value
        ' Rs12 is opened only once Rs14 is known to hold at least one row.
        If RsOp12 = "Y" Then
        Else
            Call OpenRS12()
        End If

        MAdoOdrAcntAR8ARDATEPOSINO = Rs14.Fields("ARDATEPOSINO").Value
        MAdoOdrAcntA8RCUNINVAMTARNO = Rs14.Fields("UNINVAMTARNO").Value
        ' For this first row, the four characters are cut from UNINVAMTARNO itself, characters 9
        ' to 12. Inside the loop they are read from the UNINVAMTARFOUR column instead.
        MAdoOdrAcntA8RCUNINVAMTARFOUR = Mid(Rs14.Fields("UNINVAMTARNO").Value, 9, 4)
        If Rs14.Fields("WATERNO").Value = Nothing Then
            MAdoOdrAcntAR8WATER = ""
        Else
            MAdoOdrAcntAR8WATER = Rs14.Fields("WATERNO").Value
        End If
        ' WATERNO and WATERNO8 are set here from the first row and again for each row in the
        ' loop below.
        MAdoOdrAcntAR8WATERNO8 = Mid(Rs14.Fields("WATERNO").Value, 1, 8)
        MAdoOdrAcntAR8ARDATE = Rs14.Fields("ARDATE").Value
        MAdoOdrAcntAR8ARDATEPOSI = Rs14.Fields("ARDATEPOSI").Value
        MAdoOdrAcntAR8ARDATEP = Rs14.Fields("ARDATEP").Value
        MAdoOdrAcntAR8ARDATEA = Rs14.Fields("ARDATEA").Value
        MAdoOdrAcntAR8CODE = Rs14.Fields("CODE").Value
        MAdoOdrAcntAR8SNME = Rs14.Fields("SNME").Value
        MAdoOdrAcntAR8PINUMBER = Rs14.Fields("PINUMBER").Value
        MAdoOdrAcntAR8PKNO = Rs14.Fields("PKNO").Value
        MAdoOdrAcntAR8UNINVAMT = Rs14.Fields("UNINVAMT").Value

        ' The loop restarts from the first row in UNIN index order, not the ACCT4 order used
        ' above. The row read above is therefore processed again like every other row.
        Rs14.Requery()
        Rs14.Index = "UNIN"
        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveFirst()
        End If

        Do Until Rs14.EOF
            MAdoOdrAcntAR8WITEMREC = Rs14.Fields("WATERITMREC").Value
            MAdoOdrAcntAR8ACCT4 = Rs14.Fields("ACCT4").Value
            MAdoOdrAcntAR8ARDATEPOSINO = Rs14.Fields("ARDATEPOSINO").Value
            MAdoOdrAcntA8RCUNINVAMTARNO = Rs14.Fields("UNINVAMTARNO").Value
            MAdoOdrAcntA8RCUNINVAMTARFOUR = Rs14.Fields("UNINVAMTARFOUR").Value
            If Rs14.Fields("WATERNO").Value = Nothing Then
                MAdoOdrAcntAR8WATER = ""
            Else
                MAdoOdrAcntAR8WATER = Rs14.Fields("WATERNO").Value
            End If
            MAdoOdrAcntAR8WATERNO8 = Mid(Rs14.Fields("WATERNO").Value, 1, 8)
            MAdoOdrAcntAR8ARDATE = Rs14.Fields("ARDATE").Value
            MAdoOdrAcntAR8ARDATEPOSI = Rs14.Fields("ARDATEPOSI").Value
            MAdoOdrAcntAR8ARDATEP = Rs14.Fields("ARDATEP").Value
            MAdoOdrAcntAR8ARDATEA = Rs14.Fields("ARDATEA").Value
            MAdoOdrAcntAR8CODE = Rs14.Fields("CODE").Value
            MAdoOdrAcntAR8SNME = Rs14.Fields("SNME").Value
            MAdoOdrAcntAR8PINUMBER = Rs14.Fields("PINUMBER").Value
            MAdoOdrAcntAR8PKNO = Rs14.Fields("PKNO").Value
            MAdoOdrAcntAR8UNINVAMT = Rs14.Fields("UNINVAMT").Value
            ' Only account "1211" rows go to Rs12 and Rs13; every row, including "1211" rows,
            ' still reaches Rs17 below.
            If Rs14.Fields("ACCT4").Value = "1211" Then
                Rs12.AddNew()
                ' Each new row is first blanked so every column holds a value before the named
                ' columns are filled. ADO type 202 (adVarWChar) columns get an empty string, and
                ' all other columns get 0.
                For i = 0 To Rs12.Fields.Count - 1
                    If Rs12.Fields(i).Type = 202 Then
                        Rs12.Fields(i).Value = ""
                    Else
                        Rs12.Fields(i).Value = 0
                    End If
                Next

                Rs12.Fields("WATERITMREC").Value = MAdoOdrAcntAR8WITEMREC
                Rs12.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
                Rs12.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR8ARDATEPOSINO
                Rs12.Fields("UNINVAMTARNO").Value = MAdoOdrAcntA8RCUNINVAMTARNO
                Rs12.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntA8RCUNINVAMTARFOUR
                Rs12.Fields("WATERNO").Value = MAdoOdrAcntAR8WATER
                Rs12.Fields("WATERNO8").Value = MAdoOdrAcntAR8WATERNO8
                Rs12.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
                Rs12.Fields("ARDATEPOSI").Value = MAdoOdrAcntAR8ARDATEPOSI
                Rs12.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP
                Rs12.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA
                Rs12.Fields("CODE").Value = MAdoOdrAcntAR8CODE
                Rs12.Fields("SNME").Value = MAdoOdrAcntAR8SNME
                Rs12.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER
                Rs12.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO
                Rs12.Fields("UNINVAMT").Value = MAdoOdrAcntAR8UNINVAMT
                Rs12.Update()


                Rs13.AddNew()
                For i = 0 To Rs13.Fields.Count - 1
                    If Rs13.Fields(i).Type = 202 Then
                        Rs13.Fields(i).Value = ""
                    Else
                        Rs13.Fields(i).Value = 0
                    End If
                Next
                Rs13.Fields("WATERITMREC").Value = MAdoOdrAcntAR8WITEMREC
                Rs13.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
                ' Rs13 rebuilds ARDATEPOSINO from its parts: ARDATE as an eight-digit yyyyMMdd
                ' string, followed by the trimmed ARDATEPOSI. An ARDATEPOSI of "0003" gives the
                ' eight date digits then "0003", twelve characters in all.
                Rs13.Fields("ARDATEPOSINO").Value = Trim(Trim(Format(MAdoOdrAcntAR8ARDATE, "yyyyMMdd") & Trim(MAdoOdrAcntAR8ARDATEPOSI)))
                Rs13.Fields("UNINVAMTARNO").Value = MAdoOdrAcntA8RCUNINVAMTARNO
                Rs13.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntA8RCUNINVAMTARFOUR
                Rs13.Fields("WATERNO").Value = MAdoOdrAcntAR8WATER
                Rs13.Fields("WATERNO8").Value = MAdoOdrAcntAR8WATERNO8
                Rs13.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
                Rs13.Fields("ARDATEPOSI").Value = MAdoOdrAcntAR8ARDATEPOSI
                Rs13.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP
                Rs13.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA
                Rs13.Fields("CODE").Value = MAdoOdrAcntAR8CODE
                Rs13.Fields("SNME").Value = MAdoOdrAcntAR8SNME
                Rs13.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER
                Rs13.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO
                Rs13.Fields("UNINVAMT").Value = MAdoOdrAcntAR8UNINVAMT
                Rs13.Update()
            Else
            End If
            ' Runs for every Rs14 row, whatever its account.
            Rs17.AddNew()
            For i = 0 To Rs17.Fields.Count - 1
                If Rs17.Fields(i).Type = 202 Then
                    Rs17.Fields(i).Value = ""
                Else
                    Rs17.Fields(i).Value = 0
                End If
            Next

            Rs17.Fields("WATERITMREC").Value = MAdoOdrAcntAR8WITEMREC
            Rs17.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
            Rs17.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR8ARDATEPOSINO
            ' ARDATEPOSI is taken from characters 9 to 12 of ARDATEPOSINO, so a twelve-character
            ' value ending in "0003" gives "0003".
            Rs17.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR8ARDATEPOSINO, 9, 4)
            Rs17.Fields("UNINVAMTARNO").Value = MAdoOdrAcntA8RCUNINVAMTARNO
            Rs17.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntA8RCUNINVAMTARFOUR
            Rs17.Fields("WATERNO").Value = MAdoOdrAcntAR8WATER
            Rs17.Fields("WATERNO8").Value = MAdoOdrAcntAR8WATERNO8
            Rs17.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
            Rs17.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP
            Rs17.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA
            Rs17.Fields("CODE").Value = MAdoOdrAcntAR8CODE
            Rs17.Fields("SNME").Value = MAdoOdrAcntAR8SNME
            Rs17.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER
            Rs17.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO
            ' UNINVAMT is converted to Double here, while Rs12 and Rs13 receive the held value as
            ' it was read.
            Rs17.Fields("UNINVAMT").Value = CDbl(MAdoOdrAcntAR8UNINVAMT)
            Rs17.Update()

            ' Inside the loop EOF is false, so this test always reaches MoveNext. Moving past the
            ' last row sets EOF and ends the loop.
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MoveNext()
            End If
        Loop
        ' Shown once after all rows are copied; the early exit on an empty Rs14 skips it.
        MsgBox("已經做完")

    End Sub

    ''' <summary>
    ''' Inserts or updates a single Rs14 row from the MAdoOdrAcntAR8 fields and MADOPIMORETLE, using
    ''' whatever values they hold at call time.
    ''' </summary>
    Public Sub RS14ToRS16()
        Dim I As Integer
        Rs14.Requery()
        Rs14.Index = "ACCT4"
        ' adSeekFirstEQ positions on the first row of the ACCT4 index that equals all three key
        ' values. When none matches, the cursor lands on EOF, which selects the insert branch.
        Call Rs14.Seek(New Object() {MAdoOdrAcntAR8ACCT4, MADOPIMORETLE,
                            MAdoOdrAcntAR8ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        If Rs14.EOF Then
            Rs14.AddNew()
            ' The new row is blanked the same way as the copies in RS14ToRS12: type 202 columns
            ' get "" and all others get 0.
            For i = 0 To Rs14.Fields.Count - 1
                If Rs14.Fields(i).Type = 202 Then
                    Rs14.Fields(i).Value = ""
                Else
                    Rs14.Fields(i).Value = 0
                End If
            Next
            ' ITMREC is the zero-based current row of Dgd8 plus one, so the first grid row gives
            ' 1. Dgd8 must have a current cell for this line to succeed.
            Rs14.Fields("ITMREC").Value = Me.Dgd8.CurrentCell.RowIndex + 1.0
            Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
            Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR8ARDATEPOSINO
            Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
            ' ARDATEPOSI is cut from characters 9 to 12 of ARDATEPOSINO, as in the Rs17 copy.
            Rs14.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR8ARDATEPOSINO, 9, 4)
            Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP
            Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA
            Rs14.Fields("CODE").Value = MAdoOdrAcntAR8CODE
            Rs14.Fields("SNME").Value = MAdoOdrAcntAR8SNME
            Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER
            Rs14.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO
            Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR8UNINVAMT

            Rs14.Update()
        Else
            ' An existing match is overwritten in place, and ITMREC keeps its stored value. ACCT4
            ' and ARDATEPOSINO are rewritten with the same values they were sought by.
            Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
            Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR8ARDATEPOSINO
            Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
            Rs14.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR8ARDATEPOSINO, 9, 4)
            Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP
            Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA
            Rs14.Fields("CODE").Value = MAdoOdrAcntAR8CODE
            Rs14.Fields("SNME").Value = MAdoOdrAcntAR8SNME
            Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER
            Rs14.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO
            Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR8UNINVAMT

            Rs14.Update()
        End If

    End Sub

    ''' <summary>
    ''' Has an empty body, so a call changes no recordset.
    ''' </summary>
    Public Sub RS16ToRS17()

    End Sub
End Class
