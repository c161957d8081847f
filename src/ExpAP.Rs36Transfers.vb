' Copies single rows between the ADO recordsets Rs37, Rs36 and Rs34, empties Rs36, and fills the
' form's date boxes from the last Rs36 row. Both copy routines read every field of the source's
' current row into the shared MAdoOdrAcntAP17 variables, then write them into the target's current
' row and call Update. Those variables therefore still hold the last copied row after either
' routine returns. The copy routines expect the caller to have put both recordsets on the rows to
' read and write. Rs36LastDate opens Rs36 itself when RsOp36 is not "Y".
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub Rs37ToRs36()
        ' ITMREC is read twice, into ITEMREC here and ITMREC below. Both values come from the same
        ' field, so the two writes to ITMREC later store the same value.
        MAdoOdrAcntAP17ITEMREC = Rs37.Fields("ITMREC").Value
        MAdoOdrAcntAP17ACCT4 = Rs37.Fields("ACCT4").Value
        MAdoOdrAcntAP17ARDATEPOSINO = Rs37.Fields("ARDATEPOSINO").Value
        ' A DBNull is turned into "" so the target never receives DBNull for this field. OrElse
        ' keeps the comparison with Nothing from running on a DBNull. Against a String, "=
        ' Nothing" is also true for "", so an empty value takes this branch too.
        If IsDBNull(Rs37.Fields("UNINVAMTARNO").Value) OrElse Rs37.Fields("UNINVAMTARNO").Value = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARNO = ""
        Else
            MAdoOdrAcntAP17UNINVAMTARNO = Rs37.Fields("UNINVAMTARNO").Value
        End If
        If IsDBNull(Rs37.Fields("UNINVAMTARFOUR").Value) OrElse Rs37.Fields("UNINVAMTARFOUR").Value = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARFOUR = ""
        Else
            MAdoOdrAcntAP17UNINVAMTARFOUR = Rs37.Fields("UNINVAMTARFOUR").Value
        End If
        MAdoOdrAcntAP17ARDATE = Rs37.Fields("ARDATE").Value
        MAdoOdrAcntAP17ARDATEP = Rs37.Fields("ARDATEP").Value
        MAdoOdrAcntAP17ARDATEA = Rs37.Fields("ARDATEA").Value
        MAdoOdrAcntAP17CODE = Rs37.Fields("CODE").Value
        MAdoOdrAcntAP17SNME = Rs37.Fields("SNME").Value
        MAdoOdrAcntAP17PINUMBER = Rs37.Fields("PINUMBER").Value
        MAdoOdrAcntAP17PKNO = Rs37.Fields("PKNO").Value
        MAdoOdrAcntAP17UNINVAMT = Rs37.Fields("UNINVAMT").Value
        MAdoOdrAcntAP17ITMREC = Rs37.Fields("ITMREC").Value
        MAdoOdrAcntAP17WATERNO = Rs37.Fields("WATERNO").Value
        MAdoOdrAcntAP17WATERNO8 = Rs37.Fields("WATERNO8").Value
        MAdoOdrAcntAP17WATERFOUR = Rs37.Fields("WATERFOUR").Value
        MAdoOdrAcntAP17WATERITMREC = Rs37.Fields("WATERITMREC").Value


        ' Writes go into Rs36's current row. Nothing here moves the cursor, so the caller decides
        ' which row is written.
        Rs36.Fields("ITMREC").Value = MAdoOdrAcntAP17ITEMREC
        Rs36.Fields("ACCT4").Value = MAdoOdrAcntAP17ACCT4
        Rs36.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAP17ARDATEPOSINO
        ' The staged value is never Nothing except as "", so both branches store the same text.
        ' The first branch only resets the variable to "".
        If MAdoOdrAcntAP17UNINVAMTARNO = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARNO = ""
            Rs36.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP17UNINVAMTARNO
        Else
            Rs36.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP17UNINVAMTARNO
        End If
        If MAdoOdrAcntAP17UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARFOUR = ""
            Rs36.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP17UNINVAMTARFOUR
        Else
            Rs36.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP17UNINVAMTARFOUR
        End If
        Rs36.Fields("ARDATE").Value = MAdoOdrAcntAP17ARDATE
        ' ARDATEPOSI is characters 9 to 12 of ARDATEPOSINO. For "ABCDEFGH1234" it is "1234". A
        ' value shorter than 9 characters gives "".
        Rs36.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAP17ARDATEPOSINO, 9, 4)
        Rs36.Fields("ARDATEP").Value = MAdoOdrAcntAP17ARDATEP
        Rs36.Fields("ARDATEA").Value = MAdoOdrAcntAP17ARDATEA
        Rs36.Fields("CODE").Value = MAdoOdrAcntAP17CODE
        Rs36.Fields("SNME").Value = MAdoOdrAcntAP17SNME
        Rs36.Fields("PINUMBER").Value = MAdoOdrAcntAP17PINUMBER
        Rs36.Fields("PKNO").Value = MAdoOdrAcntAP17PKNO
        Rs36.Fields("UNINVAMT").Value = MAdoOdrAcntAP17UNINVAMT
        Rs36.Fields("ITMREC").Value = MAdoOdrAcntAP17ITMREC
        Rs36.Fields("WATERNO").Value = MAdoOdrAcntAP17WATERNO
        Rs36.Fields("WATERNO8").Value = MAdoOdrAcntAP17WATERNO8
        Rs36.Fields("WATERFOUR").Value = MAdoOdrAcntAP17WATERFOUR
        Rs36.Fields("WATERITMREC").Value = MAdoOdrAcntAP17WATERITMREC
        ' Update commits the row. Without it, the copied values stay pending in the recordset.
        Rs36.Update()
    End Sub
    '更新Rs36現欄位內容
    Public Sub Rs36delete()
        ' Requery reloads Rs36, so the loop deletes the current stored rows. The Index assignment
        ' needs a recordset that supports indexes.
        Rs36.Requery()
        Rs36.Index = "WATERNO"
        If Rs36.BOF And Rs36.EOF Then
        Else
            Do Until Rs36.EOF
                If Rs36.EOF And Rs36.BOF Then
                Else
                    ' Each pass moves back to the first row before Delete, because the cursor no
                    ' longer sits on a valid row after a deletion.
                    Rs36.MoveFirst()
                End If
                Rs36.Delete()
                Rs36.Update()
                ' When RecordCount reaches 0, KeyDo is cleared and the loop ends. Otherwise the
                ' cursor returns to the first remaining row for the next pass.
                If Rs36.RecordCount > 0 Then
                    Rs36.MoveFirst()
                Else
                    KeyDo = ""
                    Exit Do
                End If
            Loop
        End If

        If Rs36.EOF Or Rs36.BOF Then
        Else
        End If

    End Sub
    '刪除Rs36資料
    Public Sub Rs36ToRs34()


        ' Same staging as Rs37ToRs36, with Rs36's current row as the source and Rs34's current row
        ' as the target. The same DBNull handling and characters 9 to 12 of ARDATEPOSINO apply.
        MAdoOdrAcntAP17ITEMREC = Rs36.Fields("ITMREC").Value
        MAdoOdrAcntAP17ACCT4 = Rs36.Fields("ACCT4").Value
        MAdoOdrAcntAP17ARDATEPOSINO = Rs36.Fields("ARDATEPOSINO").Value
        If IsDBNull(Rs36.Fields("UNINVAMTARNO").Value) OrElse Rs36.Fields("UNINVAMTARNO").Value = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARNO = ""
        Else
            MAdoOdrAcntAP17UNINVAMTARNO = Rs36.Fields("UNINVAMTARNO").Value
        End If
        If IsDBNull(Rs36.Fields("UNINVAMTARFOUR").Value) OrElse Rs36.Fields("UNINVAMTARFOUR").Value = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARFOUR = ""
        Else
            MAdoOdrAcntAP17UNINVAMTARFOUR = Rs36.Fields("UNINVAMTARFOUR").Value
        End If
        MAdoOdrAcntAP17ARDATE = Rs36.Fields("ARDATE").Value
        MAdoOdrAcntAP17ARDATEP = Rs36.Fields("ARDATEP").Value
        MAdoOdrAcntAP17ARDATEA = Rs36.Fields("ARDATEA").Value
        MAdoOdrAcntAP17CODE = Rs36.Fields("CODE").Value
        MAdoOdrAcntAP17SNME = Rs36.Fields("SNME").Value
        MAdoOdrAcntAP17PINUMBER = Rs36.Fields("PINUMBER").Value
        MAdoOdrAcntAP17PKNO = Rs36.Fields("PKNO").Value
        MAdoOdrAcntAP17UNINVAMT = Rs36.Fields("UNINVAMT").Value
        MAdoOdrAcntAP17ITMREC = Rs36.Fields("ITMREC").Value
        MAdoOdrAcntAP17WATERNO = Rs36.Fields("WATERNO").Value
        MAdoOdrAcntAP17WATERNO8 = Rs36.Fields("WATERNO8").Value
        MAdoOdrAcntAP17WATERFOUR = Rs36.Fields("WATERFOUR").Value
        MAdoOdrAcntAP17WATERITMREC = Rs36.Fields("WATERITMREC").Value


        Rs34.Fields("ITMREC").Value = MAdoOdrAcntAP17ITEMREC
        Rs34.Fields("ACCT4").Value = MAdoOdrAcntAP17ACCT4
        Rs34.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAP17ARDATEPOSINO
        If MAdoOdrAcntAP17UNINVAMTARNO = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARNO = ""
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP17UNINVAMTARNO
        Else
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP17UNINVAMTARNO
        End If
        If MAdoOdrAcntAP17UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAP17UNINVAMTARFOUR = ""
            Rs34.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP17UNINVAMTARFOUR
        Else
            Rs34.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP17UNINVAMTARFOUR
        End If
        Rs34.Fields("ARDATE").Value = MAdoOdrAcntAP17ARDATE
        Rs34.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAP17ARDATEPOSINO, 9, 4)
        Rs34.Fields("ARDATEP").Value = MAdoOdrAcntAP17ARDATEP
        Rs34.Fields("ARDATEA").Value = MAdoOdrAcntAP17ARDATEA
        Rs34.Fields("CODE").Value = MAdoOdrAcntAP17CODE
        Rs34.Fields("SNME").Value = MAdoOdrAcntAP17SNME
        Rs34.Fields("PINUMBER").Value = MAdoOdrAcntAP17PINUMBER
        Rs34.Fields("PKNO").Value = MAdoOdrAcntAP17PKNO
        Rs34.Fields("UNINVAMT").Value = MAdoOdrAcntAP17UNINVAMT
        Rs34.Fields("ITMREC").Value = MAdoOdrAcntAP17ITMREC
        Rs34.Fields("WATERNO").Value = MAdoOdrAcntAP17WATERNO
        Rs34.Fields("WATERNO8").Value = MAdoOdrAcntAP17WATERNO8
        Rs34.Fields("WATERFOUR").Value = MAdoOdrAcntAP17WATERFOUR
        Rs34.Fields("WATERITMREC").Value = MAdoOdrAcntAP17WATERITMREC
        ' Commits the new values in Rs34's current row.
        Rs34.Update()
    End Sub
    'Rs36增加到Rs34資料
    Public Sub Rs36LastDate()
        ' TextARBK01 is copied into MADOPIMORETLE before any recordset work, so this happens even
        ' when Rs36 turns out to be empty.
        MADOPIMORETLE = TextARBK01.Text

        ' RsOp36 equal to "Y" means Rs36 is already open. Any other value calls OpenRs36 first.
        If RsOp36 = "Y" Then
        Else
            Call OpenRs36()
        End If


        Rs36.Requery()
        ' With the ARDATEC index, MoveLast lands on the row that sorts last in that index.
        Rs36.Index = "ARDATEC"
        If Rs36.BOF And Rs36.EOF Then
        Else
            Rs36.MoveLast()
        End If


        ' On an empty Rs36 a message is shown and the text boxes keep their previous contents.
        If Rs36.EOF Or Rs36.BOF Then
            MsgBox("目前無任何Rs36")
            Exit Sub
        Else
            ' Format gives an eight-character yyyyMMdd string: characters 1–4 are the year, 5–6
            ' the month and 7–8 the day. TextARBK02 to 04 get that year with "01" and "01".
            ' TextARBK05 to 07 get the row's year, month and day.
            TextARBK02.Text = Mid(Trim(Format(Rs36.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
            TextARBK03.Text = Trim("01")
            TextARBK04.Text = Trim("01")
            TextARBK05.Text = Mid(Trim(Format(Rs36.Fields("ARDATE").Value, "yyyyMMdd")), 1, 4)
            TextARBK06.Text = Mid(Trim(Format(Rs36.Fields("ARDATE").Value, "yyyyMMdd")), 5, 2)
            TextARBK07.Text = Mid(Trim(Format(Rs36.Fields("ARDATE").Value, "yyyyMMdd")), 7, 2)
            Exit Sub
        End If
    End Sub
    '取得Rs36最後資料
End Class
