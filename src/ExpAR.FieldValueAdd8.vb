' Moves accounts-receivable rows between the Rs14 recordset, a set of scaled text boxes, and the
' shared MAdoOdrAcntAR7/AR8/AR17 variables. FieldValueAdd8 builds seventeen text boxes and fills
' them from the current Rs14 row or leaves them blank. Rs14Save and RS17toRS14 write shared
' variables into whatever record Rs14 is on and commit it with Update. AR13MouseCLICK checks the
' inputs, opens RS13 and RS16 when their flags are not "Y", builds a key and a balancing amount
' from every Rs14 row, and then hands off to Text1_1ToRs14 and Rs14toDgd8.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates Txt0–Txt16 fresh on each call. When GG is "1" it loads them from the current Rs14
    ''' row; when GG is "0" it blanks them; any other GG leaves the new, empty boxes untouched.
    ''' </summary>
    Sub FieldValueAdd8()
        Txt0 = New TextBox()
        ' Font size and box height scale with the shared FontRate and ScrRate, so FontRate 1.25
        ' gives a size of 11.25.
        Txt0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox()
        Txt1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox()
        Txt2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox()
        Txt3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox()
        Txt4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox()
        Txt5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox()
        Txt6.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox()
        Txt7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox()
        Txt8.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox()
        Txt9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox()
        Txt10.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox()
        Txt11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox()
        Txt12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox()
        Txt13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox()
        Txt14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox()
        Txt15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox()
        Txt16.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = ScrRate * 400
        ' Reads the record Rs14 is currently on, so the caller must position Rs14 before calling.
        If GG = "1" Then
            If IsDBNull(Rs14.Fields("ACCT4")) = False Then
                Txt1.Text = Rs14.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If IsDBNull(Rs14.Fields("ARDATEPOSINO")) = False Then
                Txt0.Text = Rs14.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If
            Txt10.Text = Rs14.Fields("ARDATE").Value
            ' The first two characters of the account pick the label: "12…" and "11…" each get a
            ' fixed label, and any other prefix leaves Txt2 empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                End If
            End If
            Txt9.Text = Rs14.Fields("ARDATEP").Value
            Txt8.Text = Rs14.Fields("ARDATEA").Value
            Txt3.Text = Rs14.Fields("CODE").Value
            Txt4.Text = Rs14.Fields("SNME").Value
            Txt5.Text = Rs14.Fields("PINUMBER").Value
            Txt6.Text = Rs14.Fields("PKNO").Value
            ' The format has no thousands separator and always two decimals, so 1234.5 shows as
            ' "1234.50" and 0 shows as "0.00".
            Txt7.Text = Format(Rs14.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs14.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs14.Fields("ITMREC").Value
            Txt13.Text = Rs14.Fields("WATERNO").Value
            Txt14.Text = Rs14.Fields("WATERITMREC").Value
            ' Txt15 and Txt16 have no matching field and are always blank after loading.
            Txt15.Text = ""
            Txt16.Text = ""
        End If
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
    ''' <summary>
    ''' Copies the AR7 values and the AR8 date and item number into the current Rs14 record, then
    ''' commits it, so the caller decides whether this is an edit or a record prepared for
    ''' insertion.
    ''' </summary>
    Sub Rs14Save()
        ' Comparing a String to Nothing in VB is also true for "", so a missing or empty account
        ' is written as an empty string rather than left unset.
        If MAdoOdrAcntAR7ACCT4 = Nothing Then
            MAdoOdrAcntAR7ACCT4 = ""
        End If
        Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR7ACCT4
        If MAdoOdrAcntARITEMREC8 = 0 Then
            MAdoOdrAcntARITEMREC8 = 0
        End If
        ' Pads the item number to four digits, so 7 becomes "0007".
        Rs14.Fields("ARDATEPOSI").Value = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
        ' The key is the AR8 date as eight digits yyyyMMdd followed by the four-digit item number,
        ' 12 characters in all; for item 7 it ends in "0007".
        Rs14.Fields("ARDATEPOSINO").Value = Trim(Trim(Format(MAdoOdrAcntAR8ARDATE, "yyyyMMdd") & Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))))
        If MAdoOdrAcntAR7UNINVAMTARNO = Nothing Then
            MAdoOdrAcntAR7UNINVAMTARNO = ""
            Rs14.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR7UNINVAMTARNO
        Else
            Rs14.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR7UNINVAMTARNO
        End If

        If MAdoOdrAcntAR7UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAR7UNINVAMTARFOUR = ""
            Rs14.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAR7UNINVAMTARFOUR
        Else
            Rs14.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAR7UNINVAMTARFOUR

        End If
        ' The date fields are copied as-is without the Nothing check the string fields get.
        Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE
        Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR7ARDATEP
        Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR7ARDATEA
        If MAdoOdrAcntAR7CODE = Nothing Then
            MAdoOdrAcntAR7CODE = ""
        End If
        Rs14.Fields("CODE").Value = MAdoOdrAcntAR7CODE
        If MAdoOdrAcntAR7SNME = Nothing Then
            MAdoOdrAcntAR7SNME = ""
        End If
        Rs14.Fields("SNME").Value = MAdoOdrAcntAR7SNME
        If MAdoOdrAcntAR7PINUMBER = Nothing Then
            MAdoOdrAcntAR7PINUMBER = ""
        End If
        Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR7PINUMBER
        If MAdoOdrAcntAR7PKNO = Nothing Then
            MAdoOdrAcntAR7PKNO = ""
        End If
        Rs14.Fields("PKNO").Value = MAdoOdrAcntAR7PKNO
        If MAdoOdrAcntAR7UNINVAMT = 0 Then
            MAdoOdrAcntAR7UNINVAMT = 0
        End If
        Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR7UNINVAMT
        If MAdoOdrAcntAR7ITMREC = 0 Then
            MAdoOdrAcntAR7ITMREC = 0
        End If
        Rs14.Fields("ITMREC").Value = MAdoOdrAcntAR7ITMREC
        If MAdoOdrAcntAR7WATERNO = Nothing Then
            MAdoOdrAcntAR7WATERNO = ""
        End If
        Rs14.Fields("WATERNO").Value = MAdoOdrAcntAR7WATERNO
        If MAdoOdrAcntAR7WATERNO8 = Nothing Then
            MAdoOdrAcntAR7WATERNO8 = ""
        End If
        Rs14.Fields("WATERNO8").Value = MAdoOdrAcntAR7WATERNO8
        If MAdoOdrAcntAR7WATERFOUR = Nothing Then
            MAdoOdrAcntAR7WATERFOUR = ""
        End If
        Rs14.Fields("WATERFOUR").Value = MAdoOdrAcntAR7WATERFOUR
        If MAdoOdrAcntAR7WATERITMREC = 0 Then
            MAdoOdrAcntAR7WATERITMREC = 0
        End If
        Rs14.Fields("WATERITMREC").Value = MAdoOdrAcntAR7WATERITMREC
        ' Update is what commits all the assignments above to the recordset; without it the
        ' changes stay pending on the current record.
        Rs14.Update()
    End Sub
    ''' <summary>
    ''' Copies a record held in the AR17 variables into the current Rs14 record and commits it. Only
    ''' the two UNINVAMTAR fields get the empty-string default.
    ''' </summary>
    Sub RS17toRS14()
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
        ' Characters 9–12 of the 12-character key are the four-digit item number after the
        ' eight-digit date, so a key ending "0012" gives "0012".
        Rs14.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR17ARDATEPOSINO, 9, 4)
        ' MAdoOdrAcntAR17ARDATEP'
        Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR17ARDATEP
        ' MAdoOdrAcntAR17ARDATEA'
        Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR17ARDATEA
        ' MAdoOdrAcntAR17CODE'
        Rs14.Fields("CODE").Value = MAdoOdrAcntAR17CODE
        ' MAdoOdrAcntAR17SNME'
        Rs14.Fields("SNME").Value = MAdoOdrAcntAR17SNME
        ' MAdoOdrAcntAR17PINUMBER'
        Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR17PINUMBER
        ' MAdoOdrAcntAR17PKNO'
        Rs14.Fields("PKNO").Value = MAdoOdrAcntAR17PKNO
        ' MAdoOdrAcntAR17UNINVAMT'
        Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR17UNINVAMT
        ' MAdoOdrAcntAR17ITMREC'
        Rs14.Fields("ITMREC").Value = MAdoOdrAcntAR17ITMREC
        ' MAdoOdrAcntAR17WATERNO'
        Rs14.Fields("WATERNO").Value = MAdoOdrAcntAR17WATERNO
        ' MAdoOdrAcntAR17WATERNO8'
        Rs14.Fields("WATERNO8").Value = MAdoOdrAcntAR17WATERNO8
        ' MAdoOdrAcntAR17WATERFOUR'
        Rs14.Fields("WATERFOUR").Value = MAdoOdrAcntAR17WATERFOUR
        ' MAdoOdrAcntAR17WATERITMREC'
        Rs14.Fields("WATERITMREC").Value = MAdoOdrAcntAR17WATERITMREC
        Rs14.Update()

    End Sub

    Private Sub CmdAR13_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdAR13.MouseClick

    End Sub
    ''' <summary>
    ''' Takes the date from Text1(1) and the account from Text1(2), and makes sure RS13 and RS16 are
    ''' open. When a code is available it builds an AR8 entry whose amount offsets the total of
    ''' every Rs14 row, then passes control to Text1_1ToRs14 and Rs14toDgd8.
    ''' </summary>
    Sub AR13MouseCLICK()
        ' Hexcheck becomes "N" when an input or prerequisite is missing. The calls after the main
        ' If block run whether or not it was set, and it is cleared again at the end.
        Hexcheck = ""

        If Text1(1).Text = "" Then
            Hexcheck = "N"
        Else
            MAdoOdrAcntAR8ARDATE = Text1(1).Text
        End If
        If Text1(2).Text = "" Then
            Hexcheck = "N"
        Else
            MAdoOdrAcntAR8ACCT4 = Trim(Text1(2).Text)
        End If
        If RsOp14 = "Y" Then
        Else
            Hexcheck = "N"
        End If
        If RsOp13 = "Y" Then
        Else
            OpenRS13()
        End If
        If RsOp16 = "Y" Then
        Else
            ' The account is stored before OpenRS16 runs, so it is in place for that call.
            MAdoOdrAcntARJANCACCT4 = Trim(Text1(2).Text)
            OpenRS16()
        End If
        ' An empty MADOPIMORETLE skips the whole key and amount build, leaving the AR8 variables
        ' with their earlier values.
        If MADOPIMORETLE = "" Then
            Hexcheck = "N"
        Else
            RS13RS14RS17Compare()

            ' Built after RS13RS14RS17Compare runs, so whatever MAdoOdrAcntARITEMREC8 holds at
            ' this point is what gets padded and joined to the date.
            MAdoOdrAcntAR8ARDATEPOSI = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
            MAdoOdrAcntAR8ARDATEPOSINO = Trim(Trim(Format(MAdoOdrAcntAR8ARDATE, "yyyyMMdd") & Trim(MAdoOdrAcntAR8ARDATEPOSI)))
            ' Both dates are set to the OLE Automation base date, the value a zero date holds in
            ' COM/ADO date fields.
            MAdoOdrAcntAR8ARDATEP = #12/30/1899#
            MAdoOdrAcntAR8ARDATEA = #12/30/1899#
            MAdoOdrAcntAR8CODE = MADOPIMORETLE
            MAdoOdrAcntAR8SNME = ""
            MAdoOdrAcntAR8PINUMBER = ""
            MAdoOdrAcntAR8PKNO = ""
            ' Requery refreshes Rs14, so the total below includes rows written earlier in this
            ' session.
            Rs14.Requery()
            Rs14.Index = "ACCT4"
            MRS14UNINVAMTAMT = 0
            ' EOF and BOF are both true only when Rs14 has no rows; the total then stays 0 and the
            ' offsetting amount is 0.
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MoveFirst()
                KeyDo = ""
                ' Adds UNINVAMT from each row until MoveNext reaches EOF. The row is read before
                ' the move, so the last row is counted.
                Do While KeyDo <> "N"
                    MRS14UNINVAMTAMT = Rs14.Fields("UNINVAMT").Value + MRS14UNINVAMTAMT
                    Rs14.MoveNext()
                    If Rs14.EOF Then
                        KeyDo = "N"
                        Exit Do
                    Else
                        KeyDo = ""
                    End If
                Loop
            End If
            ' Negating the total makes the new entry balance the existing rows; rows of 100.00 and
            ' 50.50 give −150.50.
            MAdoOdrAcntAR8UNINVAMT = -MRS14UNINVAMTAMT

        End If
        Text1_1ToRs14()
        Rs14toDgd8()
        ' The RS13 flag is checked again after the grid refresh, and RS13 is reopened if the flag
        ' is no longer "Y".
        If RsOp13 = "Y" Then
        Else
            OpenRS13()
        End If
        ' Clears the shared scratch values so the next handler that uses them starts from blank
        ' and zero.
        Hexcheck = ""
        KeyDo = ""
        xxx = 0
        yyy = 0
        zzz = 0

    End Sub
End Class
