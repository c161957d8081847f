' A Windows form whose shown method, PircdChg, saves invoice terms and, for certain print forms,
' other charges and deductions from the form's text boxes into the current Rs2 record. Five term
' texts are always written to the record and copied into MRMK1 to MRMK5. For the eight listed
' PRTFORM values, six charge lines and six deduction lines are also written, each with a name and
' an amount. After Rs2.Update, the same print forms reload those boxes from the saved record in
' fixed-width text and compute the net amount OTAMT and the flag OTEXPN. The method needs Rs2 open
' on the record being edited; it then releases the recordset according to GoVer and finishes by
' calling OurNameChk.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

#Region "其它費用及折讓處理"
    ''' <summary>
    ''' Field values are assigned before Update, so an exception raised partway leaves Rs2 holding
    ''' edits that were never saved.
    ''' </summary>
    Sub PircdChg()
        Call ControlHide()

        ' INVO TERM註記
        Rs2.Fields("TERM1").Value = Text10.Text
        Rs2.Fields("TERM2").Value = Text11.Text
        Rs2.Fields("TERM3").Value = Text12.Text
        Rs2.Fields("TERM4").Value = Text13.Text
        Rs2.Fields("TERM5").Value = Text14.Text
        ' The term texts are also kept in class-level variables, so they stay readable after Rs2
        ' and Conn2 may be closed at the end of this method.
        MRMK1 = Text10.Text
        MRMK2 = Text11.Text
        MRMK3 = Text12.Text
        MRMK4 = Text13.Text
        MRMK5 = Text14.Text

        ' Only these eight print forms carry charge and deduction lines. The same list appears
        ' again for the read-back below, in a different order, so both lists must be changed
        ' together.
        If PRTFORM = "PIPRNT" Or _
           PRTFORM = "PIEXCEL" Or _
           PRTFORM = "PIPICTURE" Or _
           PRTFORM = "PIFBND" Or _
           PRTFORM = "PICPIEXCEL" Or _
           PRTFORM = "CNPIEXCEL" Or _
           PRTFORM = "PIMAIL" Or _
           PRTFORM = "PIBIG" Then
            ' Charge names are stored as typed. Any padding left from an earlier read-back is
            ' stored as well, because the text is not trimmed here.
            Rs2.Fields("OTPN1").Value = Text15.Text
            Rs2.Fields("OTPN2").Value = Text16.Text
            Rs2.Fields("OTPN3").Value = Text17.Text
            Rs2.Fields("OTPN4").Value = Text18.Text
            Rs2.Fields("OTPN5").Value = Text19.Text
            Rs2.Fields("OTPN6").Value = Text110.Text
            ' A blank or all-space amount is stored as 0, not as an empty value. Other text goes
            ' through CDbl under the current culture, so "1,200.50" becomes 1200.5, while
            ' non-numeric text throws before Update runs.
            If Trim(Text111.Text) <> "" Then
                Rs2.Fields("OTPNA1").Value = CDbl(Text111.Text)
            Else
                Rs2.Fields("OTPNA1").Value = 0
            End If
            If Trim(Text112.Text) <> "" Then
                Rs2.Fields("OTPNA2").Value = CDbl(Text112.Text)
            Else
                Rs2.Fields("OTPNA2").Value = 0
            End If
            If Trim(Text113.Text) <> "" Then
                Rs2.Fields("OTPNA3").Value = CDbl(Text113.Text)
            Else
                Rs2.Fields("OTPNA3").Value = 0
            End If
            If Trim(Text114.Text) <> "" Then
                Rs2.Fields("OTPNA4").Value = CDbl(Text114.Text)
            Else
                Rs2.Fields("OTPNA4").Value = 0
            End If
            If Trim(Text115.Text) <> "" Then
                Rs2.Fields("OTPNA5").Value = CDbl(Text115.Text)
            Else
                Rs2.Fields("OTPNA5").Value = 0
            End If
            If Trim(Text116.Text) <> "" Then
                Rs2.Fields("OTPNA6").Value = CDbl(Text116.Text)
            Else
                Rs2.Fields("OTPNA6").Value = 0
            End If
            ' The deduction names and amounts follow the same rules as the charges above. Text117
            ' to Text122 hold the names and Text123 to Text128 hold the amounts.
            Rs2.Fields("OTDE1").Value = Text117.Text
            Rs2.Fields("OTDE2").Value = Text118.Text
            Rs2.Fields("OTDE3").Value = Text119.Text
            Rs2.Fields("OTDE4").Value = Text120.Text
            Rs2.Fields("OTDE5").Value = Text121.Text
            Rs2.Fields("OTDE6").Value = Text122.Text
            If Trim(Text123.Text) <> "" Then
                Rs2.Fields("OTDEA1").Value = CDbl(Text123.Text)
            Else
                Rs2.Fields("OTDEA1").Value = 0
            End If
            If Trim(Text124.Text) <> "" Then
                Rs2.Fields("OTDEA2").Value = CDbl(Text124.Text)
            Else
                Rs2.Fields("OTDEA2").Value = 0
            End If
            If Trim(Text125.Text) <> "" Then
                Rs2.Fields("OTDEA3").Value = CDbl(Text125.Text)
            Else
                Rs2.Fields("OTDEA3").Value = 0
            End If
            If Trim(Text126.Text) <> "" Then
                Rs2.Fields("OTDEA4").Value = CDbl(Text126.Text)
            Else
                Rs2.Fields("OTDEA4").Value = 0
            End If
            If Trim(Text127.Text) <> "" Then
                Rs2.Fields("OTDEA5").Value = CDbl(Text127.Text)
            Else
                Rs2.Fields("OTDEA5").Value = 0
            End If
            If Trim(Text128.Text) <> "" Then
                Rs2.Fields("OTDEA6").Value = CDbl(Text128.Text)
            Else
                Rs2.Fields("OTDEA6").Value = 0
            End If
        End If

        ' A single Update commits the terms and all twelve lines together. It has to run before
        ' the read-back below, so the boxes show what the record actually holds.
        Rs2.Update()

        If PRTFORM = "PIPRNT" Or _
           PRTFORM = "PIPICTURE" Or _
           PRTFORM = "PIEXCEL" Or _
           PRTFORM = "PIFBND" Or _
           PRTFORM = "PICPIEXCEL" Or _
           PRTFORM = "CNPIEXCEL" Or _
           PRTFORM = "PIMAIL" Or _
           PRTFORM = "PIBIG" Then
            ' Each name is padded with spaces to a width of 55. For example, "FREIGHT" (7
            ' characters) gets 48 trailing spaces. A value longer than 55 characters gives Space a
            ' negative count, and Space rejects that with an exception.
            If Trim(Rs2.Fields("OTPN1").Value) <> "" Then
                Text15.Text = Rs2.Fields("OTPN1").Value & Space(55 - Len(Rs2.Fields("OTPN1").Value))
            Else
                Text15.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN2").Value) <> "" Then
                Text16.Text = Rs2.Fields("OTPN2").Value & Space(55 - Len(Rs2.Fields("OTPN2").Value))
            Else
                Text16.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN3").Value) <> "" Then
                Text17.Text = Rs2.Fields("OTPN3").Value & Space(55 - Len(Rs2.Fields("OTPN3").Value))
            Else
                Text17.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN4").Value) <> "" Then
                Text18.Text = Rs2.Fields("OTPN4").Value & Space(55 - Len(Rs2.Fields("OTPN4").Value))
            Else
                Text18.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN5").Value) <> "" Then
                Text19.Text = Rs2.Fields("OTPN5").Value & Space(55 - Len(Rs2.Fields("OTPN5").Value))
            Else
                Text19.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN6").Value) <> "" Then
                Text110.Text = Rs2.Fields("OTPN6").Value & Space(55 - Len(Rs2.Fields("OTPN6").Value))
            Else
                Text110.Text = Space(55)
            End If
            ' A nonzero amount is shown with grouping and two decimals, so 1234.5 becomes
            ' "1,234.50" and 0.5 becomes "0.50". A zero amount is shown as 9 blanks instead of
            ' "0.00".
            If Rs2.Fields("OTPNA1").Value <> 0 Then
                Text111.Text = Format(Rs2.Fields("OTPNA1").Value, "##,##0.00")
            Else
                Text111.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA2").Value <> 0 Then
                Text112.Text = Format(Rs2.Fields("OTPNA2").Value, "##,##0.00")
            Else
                Text112.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA3").Value <> 0 Then
                Text113.Text = Format(Rs2.Fields("OTPNA3").Value, "##,##0.00")
            Else
                Text113.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA4").Value <> 0 Then
                Text114.Text = Format(Rs2.Fields("OTPNA4").Value, "##,##0.00")
            Else
                Text114.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA5").Value <> 0 Then
                Text115.Text = Format(Rs2.Fields("OTPNA5").Value, "##,##0.00")
            Else
                Text115.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA6").Value <> 0 Then
                Text116.Text = Format(Rs2.Fields("OTPNA6").Value, "##,##0.00")
            Else
                Text116.Text = Space(9)
            End If
            ' The deduction names get the same 55-character padding as the charge names.
            If Trim(Rs2.Fields("OTDE1").Value) <> "" Then
                Text117.Text = Rs2.Fields("OTDE1").Value & Space(55 - Len(Rs2.Fields("OTDE1").Value))
            Else
                Text117.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE2").Value) <> "" Then
                Text118.Text = Rs2.Fields("OTDE2").Value & Space(55 - Len(Rs2.Fields("OTDE2").Value))
            Else
                Text118.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE3").Value) <> "" Then
                Text119.Text = Rs2.Fields("OTDE3").Value & Space(55 - Len(Rs2.Fields("OTDE3").Value))
            Else
                Text119.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE4").Value) <> "" Then
                Text120.Text = Rs2.Fields("OTDE4").Value & Space(55 - Len(Rs2.Fields("OTDE4").Value))
            Else
                Text120.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE5").Value) <> "" Then
                Text121.Text = Rs2.Fields("OTDE5").Value & Space(55 - Len(Rs2.Fields("OTDE5").Value))
            Else
                Text121.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE6").Value) <> "" Then
                Text122.Text = Rs2.Fields("OTDE6").Value & Space(55 - Len(Rs2.Fields("OTDE6").Value))
            Else
                Text122.Text = Space(55)
            End If
            ' The deduction amounts use the same format and the same zero-to-9-blanks rule as the
            ' charge amounts.
            If Rs2.Fields("OTDEA1").Value <> 0 Then
                Text123.Text = Format(Rs2.Fields("OTDEA1").Value, "##,##0.00")
            Else
                Text123.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA2").Value <> 0 Then
                Text124.Text = Format(Rs2.Fields("OTDEA2").Value, "##,##0.00")
            Else
                Text124.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA3").Value <> 0 Then
                Text125.Text = Format(Rs2.Fields("OTDEA3").Value, "##,##0.00")
            Else
                Text125.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA4").Value <> 0 Then
                Text126.Text = Format(Rs2.Fields("OTDEA4").Value, "##,##0.00")
            Else
                Text126.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA5").Value <> 0 Then
                Text127.Text = Format(Rs2.Fields("OTDEA5").Value, "##,##0.00")
            Else
                Text127.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA6").Value <> 0 Then
                Text128.Text = Format(Rs2.Fields("OTDEA6").Value, "##,##0.00")
            Else
                Text128.Text = Space(9)
            End If
            ' OTAMT is the net adjustment: all charges added, minus all deductions. For example,
            ' charges of 100 and 50 with a deduction of 30 give 120. The amounts come from the
            ' saved record, so a blank box counts as 0.
            OTAMT = Rs2.Fields("OTPNA1").Value + _
                    Rs2.Fields("OTPNA2").Value + _
                    Rs2.Fields("OTPNA3").Value + _
                    Rs2.Fields("OTPNA4").Value + _
                    Rs2.Fields("OTPNA5").Value + _
                    Rs2.Fields("OTPNA6").Value - _
                    Rs2.Fields("OTDEA1").Value - _
                    Rs2.Fields("OTDEA2").Value - _
                    Rs2.Fields("OTDEA3").Value - _
                    Rs2.Fields("OTDEA4").Value - _
                    Rs2.Fields("OTDEA5").Value - _
                    Rs2.Fields("OTDEA6").Value

            ' OTEXPN is set by whether any line is nonzero, not by the net total. A charge of 30
            ' offset by a deduction of 30 gives OTAMT 0 but OTEXPN "Y". For print forms outside
            ' the list, neither OTAMT nor OTEXPN is set here.
            If Rs2.Fields("OTPNA1").Value <> 0 Or _
               Rs2.Fields("OTPNA2").Value <> 0 Or _
               Rs2.Fields("OTPNA3").Value <> 0 Or _
               Rs2.Fields("OTPNA4").Value <> 0 Or _
               Rs2.Fields("OTPNA5").Value <> 0 Or _
               Rs2.Fields("OTPNA6").Value <> 0 Or _
               Rs2.Fields("OTDEA1").Value <> 0 Or _
               Rs2.Fields("OTDEA2").Value <> 0 Or _
               Rs2.Fields("OTDEA3").Value <> 0 Or _
               Rs2.Fields("OTDEA4").Value <> 0 Or _
               Rs2.Fields("OTDEA5").Value <> 0 Or _
               Rs2.Fields("OTDEA6").Value <> 0 Then
                OTEXPN = "Y"
            Else
                OTEXPN = "N"
            End If
        End If

        ' Rs2 and Conn2 are closed only when GoVer is neither "LOCAL" nor "AZURE". In both
        ' branches RsOp2 becomes "N", so later code sees Rs2 as not open even when it was left
        ' open.
        If GoVer <> "LOCAL" And _
           GoVer <> "AZURE" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
        Else
            RsOp2 = "N"
        End If
        ' OurNameChk runs last, after the record has been saved and the recordset released, and
        ' after the MRMK, OTAMT and OTEXPN values have been set.
        Call OurNameChk()

    End Sub

#End Region
End Class
