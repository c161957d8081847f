' Builds seventeen text boxes, Txt0 to Txt16, and either loads them from the current Rs14 row or
' blanks them, and it also copies a run of Rs12 rows into Rs14. The shared flag GG picks the mode:
' "1" loads from Rs14 and "0" clears, while any other value leaves the new boxes with empty text.
' LoopRS12ToRS14 starts on Rs12's current row and appends one Rs14 row per Rs12 row, stopping when
' UNINVAMTARNO no longer equals OMAdoOdrAcntAR9UNINVAMTARNO or Rs12 ends. Values pass through
' shared MAdoOdrAcntAR9 fields and KeyDo.
Imports ADODB
Imports System.Math
Imports Microsoft.Office.Interop
Partial Public Class ExpAR
    Inherits Form
    ''' <summary>
    ''' Each call replaces all seventeen boxes with new instances. Font size and height scale with
    ''' FontRate and ScrRate, so FontRate 1.2 gives a 10.8-point font and ScrRate 0.05 gives a
    ''' height of 20.
    ''' </summary>
    Public Sub FieldValueAdd12()
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", FontRate * 9)
        Txt0.Height = CInt(ScrRate * 400)

        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", FontRate * 9)
        Txt1.Height = CInt(ScrRate * 400)

        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", FontRate * 9)
        Txt2.Height = CInt(ScrRate * 400)

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", FontRate * 9)
        Txt3.Height = CInt(ScrRate * 400)

        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", FontRate * 9)
        Txt4.Height = CInt(ScrRate * 400)

        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", FontRate * 9)
        Txt5.Height = CInt(ScrRate * 400)

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", FontRate * 9)
        Txt6.Height = CInt(ScrRate * 400)

        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", FontRate * 9)
        Txt7.Height = CInt(ScrRate * 400)

        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", FontRate * 9)
        Txt8.Height = CInt(ScrRate * 400)

        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", FontRate * 9)
        Txt9.Height = CInt(ScrRate * 400)

        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", FontRate * 9)
        Txt10.Height = CInt(ScrRate * 400)

        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", FontRate * 9)
        Txt11.Height = CInt(ScrRate * 400)

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", FontRate * 9)
        Txt12.Height = CInt(ScrRate * 400)

        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", FontRate * 9)
        Txt13.Height = CInt(ScrRate * 400)

        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", FontRate * 9)
        Txt14.Height = CInt(ScrRate * 400)

        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", FontRate * 9)
        Txt15.Height = CInt(ScrRate * 400)

        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", FontRate * 9)
        Txt16.Height = CInt(ScrRate * 400)

        ' Only ACCT4 and ARDATEPOSINO are checked for DBNull, so every other field read below must
        ' hold a value on the current Rs14 row.
        If GG = "1" Then
            If IsDBNull(Rs14.Fields("ACCT4")) = False Then Txt1.Text = Rs14.Fields("ACCT4").Value Else Txt1.Text = ""
            If IsDBNull(Rs14.Fields("ARDATEPOSINO")) = False Then Txt0.Text = Rs14.Fields("ARDATEPOSINO").Value Else Txt0.Text = ""
            Txt10.Text = Rs14.Fields("ARDATE").Value
            ' The account label comes from the first two characters of ACCT4: "1201" gives 應收帳款
            ' and "1102" gives 銀行存款. Any other prefix leaves Txt2 empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            ElseIf Mid(Txt1.Text, 1, 2) = "11" Then
                Txt2.Text = "銀行存款"
            End If
            Txt9.Text = Rs14.Fields("ARDATEP").Value
            Txt8.Text = Rs14.Fields("ARDATEA").Value
            Txt3.Text = Rs14.Fields("CODE").Value
            Txt4.Text = Rs14.Fields("SNME").Value
            Txt5.Text = Rs14.Fields("PINUMBER").Value
            Txt6.Text = Rs14.Fields("PKNO").Value
            ' The format gives two decimals with no thousands separators and at least one integer
            ' digit, so 1234.5 shows as "1234.50" and 0.456 as "0.46".
            Txt7.Text = Format(Rs14.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs14.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs14.Fields("ITMREC").Value
            Txt13.Text = Rs14.Fields("WATERNO").Value
            Txt14.Text = Rs14.Fields("WATERITMREC").Value
            Txt15.Text = ""
            Txt16.Text = ""
        End If

        ' Clear mode resets the text of every box, including Txt15 and Txt16, which load mode also
        ' leaves empty.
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
    Private Sub Cmd1104_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd1104.MouseClick
    End Sub
    ''' <summary>
    ''' The caller must position Rs12 on the first row of a group and set
    ''' OMAdoOdrAcntAR9UNINVAMTARNO first. That first row is always copied, because the group check
    ''' runs only after each copy.
    ''' </summary>
    Public Sub LoopRS12ToRS14()
        KeyDo = ""
        Do While KeyDo <> "N"
            ' A blank row is saved before any values are copied. adVarWChar fields get "", and
            ' every other field type, including other string types, gets 0.
            Rs14.AddNew()
            Dim J As Integer
            For J = 0 To Rs14.Fields.Count - 1
                If Rs14.Fields(J).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs14.Fields(J).Value = ""
                Else
                    Rs14.Fields(J).Value = 0
                End If
            Next
            Rs14.Update()
            ' The current Rs12 row is staged in shared fields, so after the loop they hold the
            ' last copied row. CODE is read twice, with the same result.
            MAdoOdrAcntAR9UNINVATAR = Rs12.Fields("UNINVAMTAR").Value
            MAdoOdrAcntAR9CODE = Rs12.Fields("CODE").Value
            MAdoOdrAcntAR9ACCT4 = Rs12.Fields("ACCT4").Value
            MAdoOdrAcntAR9UNINVAMTARNO = Rs12.Fields("UNINVAMTARNO").Value
            MAdoOdrAcntAR9ARDATE = Rs12.Fields("ARDATE").Value
            MAdoOdrAcntAR9ARDATEPOSINO = Rs12.Fields("ARDATEPOSINO").Value
            MAdoOdrAcntAR9ARDATEPOSILI = Rs12.Fields("ARDATEPOSILI").Value
            MAdoOdrAcntAR9ARDATEP = Rs12.Fields("ARDATEP").Value
            MAdoOdrAcntAR9ARDATEA = Rs12.Fields("ARDATEA").Value
            MAdoOdrAcntAR9NRNO = Rs12.Fields("NRNO").Value
            MAdoOdrAcntAR9CODE = Rs12.Fields("CODE").Value
            MAdoOdrAcntAR9SNME = Rs12.Fields("SNME").Value
            MAdoOdrAcntAR9PINUMBER = Rs12.Fields("PINUMBER").Value
            MAdoOdrAcntAR9ODRNBR = Rs12.Fields("ODRNBR").Value
            MAdoOdrAcntAR9PKNO = Rs12.Fields("PKNO").Value
            MAdoOdrAcntAR9ITMREC = Rs12.Fields("ITMREC").Value
            MAdoOdrAcntAR9WATERNO = Rs12.Fields("WATERNO").Value
            MAdoOdrAcntAR9WATERNO8 = Rs12.Fields("WATERNO8").Value
            MAdoOdrAcntAR9WATERITMREC = Rs12.Fields("WATERITMREC").Value
            MAdoOdrAcntAR9UNINVAMT = Rs12.Fields("UNINVAMT").Value

            ' The staged values go into the Rs14 fields with the same names, and a second Update
            ' saves the filled row.
            Rs14.Fields("UNINVAMTAR").Value = MAdoOdrAcntAR9UNINVATAR
            Rs14.Fields("CODE").Value = MAdoOdrAcntAR9CODE
            Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR9ACCT4
            Rs14.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR9UNINVAMTARNO
            Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR9ARDATE
            Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR9ARDATEPOSINO
            Rs14.Fields("ARDATEPOSILI").Value = MAdoOdrAcntAR9ARDATEPOSILI
            Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR9ARDATEP
            Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR9ARDATEA
            Rs14.Fields("NRNO").Value = MAdoOdrAcntAR9NRNO
            Rs14.Fields("CODE").Value = MAdoOdrAcntAR9CODE
            Rs14.Fields("SNME").Value = MAdoOdrAcntAR9SNME
            Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR9PINUMBER
            Rs14.Fields("ODRNBR").Value = MAdoOdrAcntAR9ODRNBR
            Rs14.Fields("PKNO").Value = MAdoOdrAcntAR9PKNO
            Rs14.Fields("ITMREC").Value = MAdoOdrAcntAR9ITMREC
            Rs14.Fields("WATERNO").Value = MAdoOdrAcntAR9WATERNO
            Rs14.Fields("WATERNO8").Value = MAdoOdrAcntAR9WATERNO8
            Rs14.Fields("WATERITMREC").Value = MAdoOdrAcntAR9WATERITMREC
            Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR9UNINVAMT
            Rs14.Update()
            ' Here = binds before And, so this reads as EOF And (BOF = True). Both are true only
            ' on an empty recordset, and in that case MoveNext is skipped.
            If Rs12.EOF And Rs12.BOF = True Then
            Else
                Rs12.MoveNext()
            End If

            If Rs12.EOF Then
                KeyDo = "N"
            Else
                ' After the step, the next row's number overwrites the staged value and is
                ' compared with the group key. With numbers A, A, B and key A, two rows are copied
                ' and Rs12 stops on the B row, ready for the next group.
                MAdoOdrAcntAR9UNINVAMTARNO = Rs12.Fields("UNINVAMTARNO").Value
                If OMAdoOdrAcntAR9UNINVAMTARNO = MAdoOdrAcntAR9UNINVAMTARNO Then
                    KeyDo = ""
                Else
                    KeyDo = "N"
                End If
            End If
        Loop

    End Sub
End Class
