' Copies receivable rows between the Rs17, Rs16 and Rs14 recordsets, clears Rs16, and fills the
' form's text boxes from the last Rs16 date. RS17ToRS16 and RS16ToRS14 read every column of the
' source's current row into the shared MAdoOdrAcntAR17* fields, then write those fields into the
' target's current row and call Update. Both copies share those staging fields, so each call
' overwrites what the previous one left. RS16delete empties Rs16 one record at a time, and
' RS16LastDate opens Rs16 if needed before reading its latest ARDATE.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes into whatever record Rs16 is on, so the caller has to position Rs16 or start a new
    ''' record before calling.
    ''' </summary>
    Public Sub RS17ToRS16()
        MAdoOdrAcntAR17ITEMREC = Rs17.Fields("ITMREC").Value
        MAdoOdrAcntAR17ACCT4 = Rs17.Fields("ACCT4").Value

        MAdoOdrAcntAR17ARDATEPOSINO = Rs17.Fields("ARDATEPOSINO").Value
        ' Both branches finish with the staged value equal to the column's value.
        If Rs17.Fields("UNINVAMTARNO").Value = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARNO = ""
            MAdoOdrAcntAR17UNINVAMTARNO = Rs17.Fields("UNINVAMTARNO").Value
        Else
            MAdoOdrAcntAR17UNINVAMTARNO = Rs17.Fields("UNINVAMTARNO").Value
        End If
        If Rs17.Fields("UNINVAMTARFOUR").Value = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARFOUR = ""
            MAdoOdrAcntAR17UNINVAMTARFOUR = Rs17.Fields("UNINVAMTARFOUR").Value
        Else
            MAdoOdrAcntAR17UNINVAMTARFOUR = Rs17.Fields("UNINVAMTARFOUR").Value
        End If
        MAdoOdrAcntAR17ARDATE = Rs17.Fields("ARDATE").Value
        MAdoOdrAcntAR17ARDATEP = Rs17.Fields("ARDATEP").Value
        MAdoOdrAcntAR17ARDATEA = Rs17.Fields("ARDATEA").Value

        MAdoOdrAcntAR17CODE = Rs17.Fields("CODE").Value
        MAdoOdrAcntAR17SNME = Rs17.Fields("SNME").Value

        MAdoOdrAcntAR17PINUMBER = Rs17.Fields("PINUMBER").Value
        MAdoOdrAcntAR17PKNO = Rs17.Fields("PKNO").Value
        MAdoOdrAcntAR17UNINVAMT = Rs17.Fields("UNINVAMT").Value
        ' Re-reads the same ITMREC column already staged in MAdoOdrAcntAR17ITEMREC, so the two
        ' variables hold the same value.
        MAdoOdrAcntAR17ITMREC = Rs17.Fields("ITMREC").Value
        MAdoOdrAcntAR17WATERNO = Rs17.Fields("WATERNO").Value
        MAdoOdrAcntAR17WATERNO8 = Rs17.Fields("WATERNO8").Value
        MAdoOdrAcntAR17WATERFOUR = Rs17.Fields("WATERFOUR").Value
        MAdoOdrAcntAR17WATERITMREC = Rs17.Fields("WATERITMREC").Value

        Rs16.Fields("ITMREC").Value = MAdoOdrAcntAR17ITEMREC
        Rs16.Fields("ACCT4").Value = MAdoOdrAcntAR17ACCT4

        Rs16.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR17ARDATEPOSINO
        ' A staged value equal to Nothing is replaced by "" before the write, so the target column
        ' gets an empty string.
        If MAdoOdrAcntAR17UNINVAMTARNO = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARNO = ""
            Rs16.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR17UNINVAMTARNO
        Else
            Rs16.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR17UNINVAMTARNO
        End If
        If MAdoOdrAcntAR17UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARFOUR = ""
            Rs16.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAR17UNINVAMTARFOUR
        Else
            Rs16.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAR17UNINVAMTARFOUR
        End If
        Rs16.Fields("ARDATE").Value = MAdoOdrAcntAR17ARDATE
        ' ARDATEPOSI is characters 9 to 12 of ARDATEPOSINO; "ABCDEFGHIJKL" gives "IJKL", and a
        ' value shorter than 9 characters gives "".
        Rs16.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR17ARDATEPOSINO, 9, 4)
        Rs16.Fields("ARDATEP").Value = MAdoOdrAcntAR17ARDATEP
        Rs16.Fields("ARDATEA").Value = MAdoOdrAcntAR17ARDATEA

        Rs16.Fields("CODE").Value = MAdoOdrAcntAR17CODE
        Rs16.Fields("SNME").Value = MAdoOdrAcntAR17SNME

        Rs16.Fields("PINUMBER").Value = MAdoOdrAcntAR17PINUMBER
        Rs16.Fields("PKNO").Value = MAdoOdrAcntAR17PKNO
        Rs16.Fields("UNINVAMT").Value = MAdoOdrAcntAR17UNINVAMT
        ' Second write to ITMREC; it comes from the same source column, so the row keeps the same
        ' value.
        Rs16.Fields("ITMREC").Value = MAdoOdrAcntAR17ITMREC
        Rs16.Fields("WATERNO").Value = MAdoOdrAcntAR17WATERNO
        Rs16.Fields("WATERNO8").Value = MAdoOdrAcntAR17WATERNO8
        Rs16.Fields("WATERFOUR").Value = MAdoOdrAcntAR17WATERFOUR
        Rs16.Fields("WATERITMREC").Value = MAdoOdrAcntAR17WATERITMREC
        ' Commits the pending field changes of Rs16's current record.
        Rs16.Update()
    End Sub
    ''' <summary>
    ''' Deletes every Rs16 record by repeatedly moving to the first row and deleting it until
    ''' RecordCount drops to zero.
    ''' </summary>
    Public Sub RS16delete()
        ' Requery refreshes the rows before deleting so that rows added since the last read are
        ' included.
        Rs16.Requery()
        Rs16.Index = "WATERNO"

        ' An empty recordset skips the loop, and KeyDo is then left unchanged.
        If Rs16.BOF = True And Rs16.EOF = True Then
        Else
            While Rs16.EOF = False
                If Rs16.EOF = True And Rs16.BOF = True Then
                Else
                    Rs16.MoveFirst()
                End If
                ' Removes only the current record, and Update commits that delete before the count
                ' is checked.
                Rs16.Delete(ADODB.AffectEnum.adAffectCurrent)
                Rs16.Update()
                ' KeyDo is cleared only when the last record has been removed.
                If Rs16.RecordCount > 0 Then
                    Rs16.MoveFirst()
                Else
                    KeyDo = ""
                    Exit While
                End If
            End While
        End If
        If Rs16.EOF = True Or Rs16.BOF = True Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' Uses the same column mapping as RS17ToRS16 but reads from Rs16's current row, writes into
    ''' Rs14's current record, and overwrites the shared staging fields.
    ''' </summary>
    Public Sub RS16ToRS14()
        MAdoOdrAcntAR17ITEMREC = Rs16.Fields("ITMREC").Value
        MAdoOdrAcntAR17ACCT4 = Rs16.Fields("ACCT4").Value

        MAdoOdrAcntAR17ARDATEPOSINO = Rs16.Fields("ARDATEPOSINO").Value
        If Rs16.Fields("UNINVAMTARNO").Value = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARNO = ""
            MAdoOdrAcntAR17UNINVAMTARNO = Rs16.Fields("UNINVAMTARNO").Value
        Else
            MAdoOdrAcntAR17UNINVAMTARNO = Rs16.Fields("UNINVAMTARNO").Value
        End If
        If Rs16.Fields("UNINVAMTARFOUR").Value = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARFOUR = ""
            MAdoOdrAcntAR17UNINVAMTARFOUR = Rs16.Fields("UNINVAMTARFOUR").Value
        Else
            MAdoOdrAcntAR17UNINVAMTARFOUR = Rs16.Fields("UNINVAMTARFOUR").Value
        End If
        MAdoOdrAcntAR17ARDATE = Rs16.Fields("ARDATE").Value
        MAdoOdrAcntAR17ARDATEP = Rs16.Fields("ARDATEP").Value
        MAdoOdrAcntAR17ARDATEA = Rs16.Fields("ARDATEA").Value

        MAdoOdrAcntAR17CODE = Rs16.Fields("CODE").Value
        MAdoOdrAcntAR17SNME = Rs16.Fields("SNME").Value

        MAdoOdrAcntAR17PINUMBER = Rs16.Fields("PINUMBER").Value
        MAdoOdrAcntAR17PKNO = Rs16.Fields("PKNO").Value
        MAdoOdrAcntAR17UNINVAMT = Rs16.Fields("UNINVAMT").Value
        MAdoOdrAcntAR17ITMREC = Rs16.Fields("ITMREC").Value
        MAdoOdrAcntAR17WATERNO = Rs16.Fields("WATERNO").Value
        MAdoOdrAcntAR17WATERNO8 = Rs16.Fields("WATERNO8").Value
        MAdoOdrAcntAR17WATERFOUR = Rs16.Fields("WATERFOUR").Value
        MAdoOdrAcntAR17WATERITMREC = Rs16.Fields("WATERITMREC").Value

        Rs14.Fields("ITMREC").Value = MAdoOdrAcntAR17ITEMREC
        Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR17ACCT4

        Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR17ARDATEPOSINO
        If MAdoOdrAcntAR17UNINVAMTARNO = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARNO = ""
            Rs14.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR17UNINVAMTARNO
        Else
            Rs14.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR17UNINVAMTARNO
        End If
        If MAdoOdrAcntAR17UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAR17UNINVAMTARFOUR = ""
            Rs14.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAR17UNINVAMTARFOUR
        Else
            Rs14.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAR17UNINVAMTARFOUR
        End If
        Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR17ARDATE
        ' Derived the same way as in RS17ToRS16, from characters 9 to 12 of ARDATEPOSINO.
        Rs14.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR17ARDATEPOSINO, 9, 4)
        Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR17ARDATEP
        Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR17ARDATEA

        Rs14.Fields("CODE").Value = MAdoOdrAcntAR17CODE
        Rs14.Fields("SNME").Value = MAdoOdrAcntAR17SNME

        Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR17PINUMBER
        Rs14.Fields("PKNO").Value = MAdoOdrAcntAR17PKNO
        Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR17UNINVAMT
        Rs14.Fields("ITMREC").Value = MAdoOdrAcntAR17ITMREC
        Rs14.Fields("WATERNO").Value = MAdoOdrAcntAR17WATERNO
        Rs14.Fields("WATERNO8").Value = MAdoOdrAcntAR17WATERNO8
        Rs14.Fields("WATERFOUR").Value = MAdoOdrAcntAR17WATERFOUR
        Rs14.Fields("WATERITMREC").Value = MAdoOdrAcntAR17WATERITMREC
        ' Commits the values written into Rs14's current record.
        Rs14.Update()
    End Sub

    ''' <summary>
    ''' Fills TextARBK02 to TextARBK07 from the ARDATE of the last Rs16 record in ARDATEC index
    ''' order.
    ''' </summary>
    Public Sub RS16LastDate()
        MADOPIMORETLE = TextARBK01.Text
        ' RsOp16 equal to "Y" means Rs16 is already open; any other value opens it first.
        If RsOp16 = "Y" Then

        Else
            Call OpenRS16()
        End If
        Rs16.Requery()
        ' Setting the ARDATEC index before MoveLast decides which record counts as last.
        Rs16.Index = "ARDATEC"
        If Rs16.BOF = True And Rs16.EOF = True Then
        Else
            Rs16.MoveLast()
        End If
        ' The recordset is still at BOF/EOF only when it is empty, and in that case a message box
        ' is shown and no text box is changed.
        If Rs16.EOF = True Or Rs16.BOF = True Then
            MsgBox("目前無任何RS16")
        Else
            ' ARDATE is formatted as yyyyMMdd, so characters 1–4 are the year, 5–6 the month and
            ' 7–8 the day.
            TextARBK02.Text = Mid(Trim(Format(Rs16.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
            ' TextARBK03 and TextARBK04 always get "01", whatever the stored date is.
            TextARBK03.Text = Trim("01")
            TextARBK04.Text = Trim("01")
            TextARBK05.Text = Mid(Trim(Format(Rs16.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
            TextARBK06.Text = Mid(Trim(Format(Rs16.Fields("ARDATE").Value, "yyyyMMdd")), 5, 2)
            TextARBK07.Text = Mid(Trim(Format(Rs16.Fields("ARDATE").Value, "yyyyMMdd")), 7, 2)
        End If
    End Sub
End Class
