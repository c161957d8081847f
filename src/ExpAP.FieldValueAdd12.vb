' Shows one payable/receivable entry in seventeen text boxes and copies groups of source records
' into a second recordset, on a partial form class. FieldValueAdd12 builds the boxes and fills
' them from the current Rs34 row when GG is "1", or blanks them when GG is "0". LoopRs32ToRs34
' appends one Rs34 row per Rs32 record, walking Rs32 forward while UNINVAMTARNO keeps matching
' OMAdoOdrAcntAP9UNINVAMTARNO. Rs32 must sit on a record and that reference number must be set
' before the loop starts, and Rs34 must sit on a record before filling with GG "1".
Partial Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call replaces Txt0 to Txt16 with new boxes, so any text or handlers on the earlier
    ''' instances are not carried over; font size and height scale with FontRate and ScrRate.
    ''' </summary>
    Public Sub FieldValueAdd12()
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", FontRate * 9)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", FontRate * 9)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", FontRate * 9)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", FontRate * 9)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", FontRate * 9)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", FontRate * 9)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", FontRate * 9)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", FontRate * 9)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", FontRate * 9)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", FontRate * 9)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", FontRate * 9)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", FontRate * 9)
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", FontRate * 9)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", FontRate * 9)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", FontRate * 9)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", FontRate * 9)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", FontRate * 9)
        Txt16.Height = ScrRate * 400


        ' Only ACCT4 and ARDATEPOSINO are checked for DBNull; the other fields are assigned
        ' directly and so must hold values on the current Rs34 row.
        If GG = "1" Then
            If Not IsDBNull(Rs34.Fields("ACCT4").Value) Then
                Txt1.Text = Rs34.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If Not IsDBNull(Rs34.Fields("ARDATEPOSINO").Value) Then
                Txt0.Text = Rs34.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If
            Txt10.Text = Rs34.Fields("ARDATE").Value
            ' The label comes from the first two characters of ACCT4, for example "1201" gives
            ' prefix "12"; a prefix other than "12", "11" or "22" leaves Txt2 at the empty text of
            ' the new box.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                Else
                    If Mid(Txt1.Text, 1, 2) = "22" Then
                        Txt2.Text = "應付帳款"
                    End If
                End If
            End If
            Txt9.Text = Rs34.Fields("ARDATEP").Value
            Txt8.Text = Rs34.Fields("ARDATEA").Value
            Txt3.Text = Rs34.Fields("CODE").Value
            Txt4.Text = Rs34.Fields("SNME").Value
            Txt5.Text = Rs34.Fields("PINUMBER").Value
            Txt6.Text = Rs34.Fields("PKNO").Value
            ' The format pads to two decimals with no thousands separator, so 1234.5 shows as
            ' "1234.50" and 0 as "0.00".
            Txt7.Text = Format(Rs34.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs34.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs34.Fields("ITMREC").Value
            Txt13.Text = Rs34.Fields("WATERNO").Value
            Txt14.Text = Rs34.Fields("WATERITMREC").Value
            ' Txt15 and Txt16 are never filled from the record and always start empty.
            Txt15.Text = ""
            Txt16.Text = ""
        End If
        ' With GG "0" every box is explicitly blanked; any value other than "1" or "0" leaves the
        ' new boxes at their default empty text.
        If GG = "0" Then
            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
            Txt3.Text = ""
            Txt4.Text = ""
            Txt5.Text = ""
            Txt6.Text = ""
            Txt7.Text = ""
            Txt8.Text = ""
            Txt9.Text = ""
            Txt10.Text = ""
            Txt11.Text = ""
            Txt12.Text = ""
            Txt13.Text = ""
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""
        End If

    End Sub

    Private Sub Cmd1104_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1104.MouseClick


    End Sub

    ''' <summary>
    ''' Copies a contiguous run of Rs32 records into new Rs34 rows; KeyDo is reset first so the body
    ''' runs at least once, copying the current Rs32 row even if its number does not match.
    ''' </summary>
    Public Sub LoopRs32ToRs34()
        ARMOD.KeyDo = ""
        Do While ARMOD.KeyDo <> "N"
            Rs34.AddNew()

            ' Field type 202 is ADO's variable-length Unicode string type, so text fields get ""
            ' and every other field gets 0 before the first save.
            For I As Integer = 0 To Rs34.Fields.Count - 1
                If CInt(Rs34.Fields(I).Type) = 202 Then
                    Rs34.Fields(I).Value = ""
                Else
                    Rs34.Fields(I).Value = 0
                End If
            Next

            ' The placeholder row is saved first, then overwritten with the copied values and
            ' saved again below.
            Rs34.Update()

            ' Values pass through the shared MAdoOdrAcntAP9 variables, so after the loop they
            ' still hold the last copied row; CODE is read and written twice with the same value.
            MAdoOdrAcntAP9UNINVATAR = Rs32.Fields("UNINVAMTAR").Value
            MAdoOdrAcntAP9CODE = Rs32.Fields("CODE").Value
            MAdoOdrAcntAP9ACCT4 = Rs32.Fields("ACCT4").Value
            MAdoOdrAcntAP9UNINVAMTARNO = Rs32.Fields("UNINVAMTARNO").Value
            MAdoOdrAcntAP9ARDATE = Rs32.Fields("ARDATE").Value
            MAdoOdrAcntAP9ARDATEPOSINO = Rs32.Fields("ARDATEPOSINO").Value
            MAdoOdrAcntAP9ARDATEPOSILI = Rs32.Fields("ARDATEPOSILI").Value
            MAdoOdrAcntAP9ARDATEP = Rs32.Fields("ARDATEP").Value
            MAdoOdrAcntAP9ARDATEA = Rs32.Fields("ARDATEA").Value
            MAdoOdrAcntAP9NRNO = Rs32.Fields("NRNO").Value
            MAdoOdrAcntAP9CODE = Rs32.Fields("CODE").Value
            MAdoOdrAcntAP9SNME = Rs32.Fields("SNME").Value
            MAdoOdrAcntAP9PINUMBER = Rs32.Fields("PINUMBER").Value
            MAdoOdrAcntAP9ODRNBR = Rs32.Fields("ODRNBR").Value
            MAdoOdrAcntAP9PKNO = Rs32.Fields("PKNO").Value
            MAdoOdrAcntAP9ITMREC = Rs32.Fields("ITMREC").Value
            MAdoOdrAcntAP9WATERNO = Rs32.Fields("WATERNO").Value
            MAdoOdrAcntAP9WATERNO8 = Rs32.Fields("WATERNO8").Value
            MAdoOdrAcntAP9WATERITMREC = Rs32.Fields("WATERITMREC").Value
            MAdoOdrAcntAP9UNINVAMT = Rs32.Fields("UNINVAMT").Value

            Rs34.Fields("UNINVAMTAR").Value = MAdoOdrAcntAP9UNINVATAR
            Rs34.Fields("CODE").Value = MAdoOdrAcntAP9CODE
            Rs34.Fields("ACCT4").Value = MAdoOdrAcntAP9ACCT4
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP9UNINVAMTARNO
            Rs34.Fields("ARDATE").Value = MAdoOdrAcntAP9ARDATE
            Rs34.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAP9ARDATEPOSINO
            Rs34.Fields("ARDATEPOSILI").Value = MAdoOdrAcntAP9ARDATEPOSILI
            Rs34.Fields("ARDATEP").Value = MAdoOdrAcntAP9ARDATEP
            Rs34.Fields("ARDATEA").Value = MAdoOdrAcntAP9ARDATEA
            Rs34.Fields("NRNO").Value = MAdoOdrAcntAP9NRNO
            Rs34.Fields("CODE").Value = MAdoOdrAcntAP9CODE
            Rs34.Fields("SNME").Value = MAdoOdrAcntAP9SNME
            Rs34.Fields("PINUMBER").Value = MAdoOdrAcntAP9PINUMBER
            Rs34.Fields("ODRNBR").Value = MAdoOdrAcntAP9ODRNBR
            Rs34.Fields("PKNO").Value = MAdoOdrAcntAP9PKNO
            Rs34.Fields("ITMREC").Value = MAdoOdrAcntAP9ITMREC
            Rs34.Fields("WATERNO").Value = MAdoOdrAcntAP9WATERNO
            Rs34.Fields("WATERNO8").Value = MAdoOdrAcntAP9WATERNO8
            Rs34.Fields("WATERITMREC").Value = MAdoOdrAcntAP9WATERITMREC
            ' UNINVAMT is forced to Double on the way in.
            Rs34.Fields("UNINVAMT").Value = CDbl(MAdoOdrAcntAP9UNINVAMT)

            Rs34.Update()


            ' EOF and BOF both true means an empty recordset, where MoveNext would fail, so the
            ' move is skipped.
            If Rs32.EOF = True And Rs32.BOF = True Then
            Else
                Rs32.MoveNext()
            End If

            ' Example: Rs32 numbers A, A, B with OMAdoOdrAcntAP9UNINVAMTARNO equal to A copies two
            ' rows and stops with Rs32 on the B row, ready for the next group.
            If Rs32.EOF Then
                ARMOD.KeyDo = "N"
            Else

                ' Reading ahead overwrites MAdoOdrAcntAP9UNINVAMTARNO with the next row's number
                ' even when the loop then stops.
                MAdoOdrAcntAP9UNINVAMTARNO = Rs32.Fields("UNINVAMTARNO").Value
                If OMAdoOdrAcntAP9UNINVAMTARNO = MAdoOdrAcntAP9UNINVAMTARNO Then
                    ARMOD.KeyDo = ""
                Else
                    ARMOD.KeyDo = "N"
                End If
            End If


        Loop


    End Sub



End Class
