' Builds a fresh set of seventeen text boxes, Txt0 through Txt16, and fills some of them from a
' database recordset. The display mode held in TxtR1Show decides which recordset and fields are
' used. The flag GG chooses between loading values from the current record ("1") and blanking
' every box ("0"). Each mode reads one of Rs12, Rs7, Rs2 or Rs15, so that recordset must already
' be open and positioned on a row before FieldValueAdd runs with GG set to "1". Font size and
' height scale with the shared FontRate and ScrRate factors.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the form's Txt0–Txt16 fields with new TextBox objects on every call, so text from
    ''' earlier instances is not carried over and each new box starts empty. The boxes are not added
    ''' to any Controls collection here.
    ''' </summary>
    Sub FieldValueAdd()
        Txt0 = New TextBox
        ' The point size is 12 scaled by FontRate and narrowed to Single by CSng; for example, a
        ' FontRate of 1.5 gives an 18-point font.
        Txt0.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        ' Height is 400 multiplied by ScrRate, so a ScrRate of 0.05 gives 20; the same font and
        ' height are repeated for each of the seventeen boxes.
        Txt0.Height = ScrRate * 400

        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt1.Height = ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt2.Height = ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt3.Height = ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt4.Height = ScrRate * 400

        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt6.Height = ScrRate * 400

        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt7.Height = ScrRate * 400

        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt8.Height = ScrRate * 400

        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt9.Height = ScrRate * 400

        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt10.Height = ScrRate * 400

        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt12.Height = ScrRate * 400

        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt13.Height = ScrRate * 400

        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt14.Height = ScrRate * 400

        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt15.Height = ScrRate * 400

        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", CSng(12 * FontRate))
        Txt16.Height = ScrRate * 400

        ' Each mode check is a separate If on exact text, so only the block whose literal equals
        ' TxtR1Show runs. A value matching none of them leaves all boxes with the empty text they
        ' were created with.
        If TxtR1Show = "BTHMEA" Then
            ' Loads three groups of PI, BTH and DT fields, numbered 01 to 03, into boxes 0–8 in
            ' that order, so each run of three boxes holds one numbered set; boxes 9–16 stay
            ' empty.
            If GG = "1" Then
                Txt0.Text = Rs12.Fields("PI01").Value
                Txt1.Text = Rs12.Fields("BTH01").Value
                Txt2.Text = Rs12.Fields("DT01").Value
                Txt3.Text = Rs12.Fields("PI02").Value
                Txt4.Text = Rs12.Fields("BTH02").Value
                Txt5.Text = Rs12.Fields("DT02").Value
                Txt6.Text = Rs12.Fields("PI03").Value
                Txt7.Text = Rs12.Fields("BTH03").Value
                Txt8.Text = Rs12.Fields("DT03").Value
            End If
            ' Clears all seventeen boxes, including the ones this mode never fills. Any GG other
            ' than "1" or "0" skips both branches.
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
        End If

        ' Uses the same layout and recordset as the BTHMEA mode, except the middle box of each
        ' group takes DPT instead of BTH.
        If TxtR1Show = "MEA" Then
            If GG = "1" Then
                Txt0.Text = Rs12.Fields("PI01").Value
                Txt1.Text = Rs12.Fields("DPT01").Value
                Txt2.Text = Rs12.Fields("DT01").Value
                Txt3.Text = Rs12.Fields("PI02").Value
                Txt4.Text = Rs12.Fields("DPT02").Value
                Txt5.Text = Rs12.Fields("DT02").Value
                Txt6.Text = Rs12.Fields("PI03").Value
                Txt7.Text = Rs12.Fields("DPT03").Value
                Txt8.Text = Rs12.Fields("DT03").Value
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
        End If

        ' Reads Rs7 and fills four PI/BTH/DPT groups, numbered 01 to 04, into boxes 0–11; this is
        ' the only mode that reaches Txt9 through Txt11 with grouped fields.
        If TxtR1Show = "CMBRCRD" Then
            If GG = "1" Then
                Txt0.Text = Rs7.Fields("PI01").Value
                Txt1.Text = Rs7.Fields("BTH01").Value
                Txt2.Text = Rs7.Fields("DPT01").Value
                Txt3.Text = Rs7.Fields("PI02").Value
                Txt4.Text = Rs7.Fields("BTH02").Value
                Txt5.Text = Rs7.Fields("DPT02").Value
                Txt6.Text = Rs7.Fields("PI03").Value
                Txt7.Text = Rs7.Fields("BTH03").Value
                Txt8.Text = Rs7.Fields("DPT03").Value
                Txt9.Text = Rs7.Fields("PI04").Value
                Txt10.Text = Rs7.Fields("BTH04").Value
                Txt11.Text = Rs7.Fields("DPT04").Value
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
        End If
        ' Reads seven single fields from Rs2 into boxes 0–6, one field per box rather than
        ' repeating numbered groups.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                Txt0.Text = Rs2.Fields("PINUMBER").Value
                Txt1.Text = Rs2.Fields("ODRNBR").Value
                Txt2.Text = Rs2.Fields("TLE").Value
                Txt3.Text = Rs2.Fields("COUNTRY").Value
                Txt4.Text = Rs2.Fields("TERMS").Value
                Txt5.Text = Rs2.Fields("QDLR").Value
                Txt6.Text = Rs2.Fields("QRAT").Value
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
        End If
        ' Reads seven fields from Rs12, the same recordset the BTHMEA and MEA modes use, into
        ' boxes 0–6.
        If TxtR1Show = "ADVISE" Then
            If GG = "1" Then
                Txt0.Text = Rs12.Fields("PINUMBER").Value
                Txt1.Text = Rs12.Fields("ODRNBR").Value
                Txt2.Text = Rs12.Fields("FCTY").Value
                Txt3.Text = Rs12.Fields("FCTYSNME").Value
                Txt4.Text = Rs12.Fields("DELDTE").Value
                Txt5.Text = Rs12.Fields("WSSNME").Value
                Txt6.Text = Rs12.Fields("WSCODE").Value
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
        End If
        ' Reads Rs15 into boxes 0–9 and, unlike the other modes, substitutes blanks or a default
        ' for empty-looking values.
        If TxtR1Show = "BTHMEAAMT" Then
            If GG = "1" Then
                Txt0.Text = Rs15.Fields("PIODNB").Value
                ' A DBNull BATCH is shown as "1" instead of being converted; this is the only
                ' field here checked for DBNull.
                If Not IsDBNull(Rs15.Fields("BATCH").Value) Then
                    Txt1.Text = Rs15.Fields("BATCH").Value
                Else
                    Txt1.Text = "1"
                End If
                Txt2.Text = Rs15.Fields("FCTY").Value
                ' A name that is empty or only spaces is shown as blank, while a non-blank name
                ' keeps its original spacing; for example, "  AB" stays "  AB".
                If Trim(Rs15.Fields("SNME").Value) <> "" Then
                    Txt3.Text = Rs15.Fields("SNME").Value
                Else
                    Txt3.Text = ""
                End If
                ' A DELDTE equal to the literal date in the comparison is treated as no date and
                ' shown blank; any other date is shown through the default conversion to text.
                If Rs15.Fields("DELDTE").Value <> #1/1/1900# Then
                    Txt4.Text = Rs15.Fields("DELDTE").Value
                Else
                    Txt4.Text = ""
                End If
                ' A zero SUBPKG shows blank rather than "0", while 12 shows "12".
                If Rs15.Fields("SUBPKG").Value <> 0 Then
                    Txt5.Text = Rs15.Fields("SUBPKG").Value
                Else
                    Txt5.Text = ""
                End If
                ' When SUBMEA is zero, the empty Else leaves Txt6 untouched; because the box was
                ' created new at the top of this method, it still shows empty text.
                If Rs15.Fields("SUBMEA").Value <> 0 Then
                    Txt6.Text = Rs15.Fields("SUBMEA").Value
                Else
                End If
                ' SUBAMT, RESMEA and RESAMT are copied without any zero or null check, so a zero
                ' amount appears as "0".
                Txt7.Text = Rs15.Fields("SUBAMT").Value
                Txt8.Text = Rs15.Fields("RESMEA").Value
                Txt9.Text = Rs15.Fields("RESAMT").Value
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
        End If
    End Sub
    Private Sub DGd1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGd1.MouseEnter

    End Sub
End Class
