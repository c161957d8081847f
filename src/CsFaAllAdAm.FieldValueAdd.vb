' Loads the current record of one of several lists into a fixed row of 17 text boxes, or empties
' them. FieldValueAdd first replaces Txt0 to Txt16 with newly sized boxes, then chooses a branch
' by comparing TxtR1Show with list names. TxtR1Show, GG and the recordset that branch reads (Rs1,
' Rs2 or RsAuto) must all be set before the call, and the recordset must be positioned on a
' record, since every read uses its current row. Most branches first rewrite null fields of that
' row to a blank or zero and save them, then copy named columns into the boxes, so showing a
' record can change stored data. Nothing in the method places the new boxes on the form, so
' callers reach them afterwards through Txt0 to Txt16.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills Txt0 to Txt16 from the current record of the list named by TxtR1Show: Rs2 for ODQTRCD,
    ''' RsAuto for ALL and Rs1 for the rest. GG "1" fills and GG "0" clears; any other GG leaves the
    ''' new boxes blank. An unmatched TxtR1Show touches no record.
    ''' </summary>
    Public Sub FieldValueAdd()
        ' Each call replaces all 17 boxes with new instances, and only Font and Height are set
        ' here. Settings made on earlier instances do not carry over.
        Txt0 = New TextBox
        ' Each box receives its own Font object in the constructor's default unit, points. The
        ' family name is a literal, so changing the face means editing all 17 constructors.
        Txt0.Font = New Font("細明體", 12 * ScrRate2)
        ' Size scales with the screen factors. With ScrRate 0.06 the height is 24 pixels, and with
        ' ScrRate2 1.25 the font is 15 points.
        Txt0.Height = ScrRate * 400
        ' Txt1 to Txt16 repeat Txt0's three steps with identical values. No loop or array links
        ' the boxes, so a change to font or height must be copied into every block to keep the row
        ' uniform.
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", 12 * ScrRate2)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", 12 * ScrRate2)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", 12 * ScrRate2)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", 12 * ScrRate2)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", 12 * ScrRate2)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", 12 * ScrRate2)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", 12 * ScrRate2)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", 12 * ScrRate2)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", 12 * ScrRate2)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", 12 * ScrRate2)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", 12 * ScrRate2)
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", 12 * ScrRate2)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", 12 * ScrRate2)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", 12 * ScrRate2)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", 12 * ScrRate2)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", 12 * ScrRate2)
        Txt16.Height = ScrRate * 400
        ' The list branches are separate If blocks rather than ElseIf. Each compares TxtR1Show
        ' with a different literal, so at most one branch runs per call.
        If TxtR1Show = "BIGCLASS" Then
            ' Nulls are replaced before the boxes are read because assigning a DBNull field value
            ' to Text throws an InvalidCastException. This pass runs whatever GG is, so even
            ' clearing the boxes can write to the current record.
            For z As Integer = 0 To Rs1.Fields.Count - 1
                ' Fields are visited by index from 0 to Count - 1, so every column of the current
                ' row is checked, including columns never shown in a box.
                If (IsDBNull(Rs1.Fields(z).Value)) Then
                    ' 202 is the ADO adVarWChar type. Only that type gets a blank; every other
                    ' field type, including dates and other string types, is set to 0.
                    If (Rs1.Fields(z).Type = 202) Then
                        ' Assigning the blank only changes the row's buffer. The Update call after
                        ' this If is what saves it.
                        Rs1.Fields(z).Value = ""
                    Else
                        ' A null numeric field comes back as 0, so after a fill a stored zero and
                        ' a missing value look the same.
                        Rs1.Fields(z).Value = 0
                    End If
                    ' Update is called once per null field, so a record with three nulls is
                    ' written three times.
                    Rs1.Update()
                End If
            Next
            ' Boxes this list does not use are blanked, so all 17 hold a defined value after a
            ' fill.
            If GG = "1" Then
                ' Each Value is converted to String implicitly. After the pass above, none of
                ' these columns is DBNull, and a replaced numeric shows as "0".
                Txt0.Text = Rs1.Fields("CODE").Value
                Txt1.Text = Rs1.Fields("DESEN1").Value
                Txt2.Text = Rs1.Fields("DESEN2").Value
                Txt3.Text = Rs1.Fields("DESEN3").Value
                Txt4.Text = Rs1.Fields("DESCH1").Value
                Txt5.Text = Rs1.Fields("DESCH2").Value
                Txt6.Text = Rs1.Fields("DESCH3").Value
                ' BIGCLASS uses Txt0 to Txt6, so the remaining ten boxes get an explicit blank.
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
        ' ODQTRCD is the only branch that reads Rs2. It has no null pass, so this branch never
        ' writes to any recordset.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Rs2 gets no null pass, and only PINUMBER and ODRNBR are checked. Every other
                ' field read below must be non-null in this list.
                If IsDBNull(Rs2.Fields("PINUMBER").Value) = False Then
                    ' Only this column and ODRNBR fall back to a blank when null. A null in any
                    ' later column raises a cast error partway through, after Txt0 and Txt1 are
                    ' already filled.
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If IsDBNull(Rs2.Fields("ODRNBR").Value) = False Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                ' Values from here on are converted to String implicitly, so any numeric or date
                ' value takes the current culture's format and can read differently on machines
                ' set up differently.
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                ' This list uses 15 boxes, Txt0 to Txt14, the most of any branch here. No branch
                ' ever fills Txt15 or Txt16.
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
        End If
        ' CSLIST runs the same per-null Update pass on Rs1 as BIGCLASS, before the GG test, and
        ' then shows four columns.
        If TxtR1Show = "CSLIST" Then
            For z As Integer = 0 To Rs1.Fields.Count - 1
                If (IsDBNull(Rs1.Fields(z).Value)) Then
                    If (Rs1.Fields(z).Type = 202) Then
                        Rs1.Fields(z).Value = ""
                    Else
                        Rs1.Fields(z).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            If GG = "1" Then
                ' SNME, NAMEA, CNTY and TERM go to Txt0 to Txt3 in that order, and the other 13
                ' boxes are blanked.
                Txt0.Text = Rs1.Fields("SNME").Value
                Txt1.Text = Rs1.Fields("NAMEA").Value
                Txt2.Text = Rs1.Fields("CNTY").Value
                Txt3.Text = Rs1.Fields("TERM").Value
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
        ' FALIST repeats the Rs1 null pass, then fills Txt0 to Txt6 when GG is "1".
        If TxtR1Show = "FALIST" Then
            For z As Integer = 0 To Rs1.Fields.Count - 1
                If (IsDBNull(Rs1.Fields(z).Value)) Then
                    If (Rs1.Fields(z).Type = 202) Then
                        Rs1.Fields(z).Value = ""
                    Else
                        Rs1.Fields(z).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            If GG = "1" Then
                Txt0.Text = Rs1.Fields("CODE").Value
                Txt1.Text = Rs1.Fields("SNME").Value
                Txt2.Text = Rs1.Fields("NAME").Value
                Txt3.Text = Rs1.Fields("TEL1").Value
                Txt4.Text = Rs1.Fields("ADD1").Value
                ' CSTDLR and CFTCBM keep their own DBNull test with a blank fallback. Any other
                ' null column was already given a blank or 0 by the pass above.
                If Not IsDBNull(Rs1.Fields("CSTDLR").Value) Then
                    Txt5.Text = Rs1.Fields("CSTDLR").Value
                Else
                    Txt5.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CFTCBM").Value) Then
                    Txt6.Text = Rs1.Fields("CFTCBM").Value
                Else
                    Txt6.Text = ""
                End If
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
        ' ALL reads and writes RsAuto instead of Rs1.
        If TxtR1Show = "ALL" Then
            ' This pass walks RsAuto's fields and calls RsAuto.Update, so the row saved here is
            ' RsAuto's current row, and Rs1 is neither read nor written.
            For z As Integer = 0 To RsAuto.Fields.Count - 1
                If (IsDBNull(RsAuto.Fields(z).Value)) Then
                    If (RsAuto.Fields(z).Type = 202) Then
                        RsAuto.Fields(z).Value = ""
                    Else
                        RsAuto.Fields(z).Value = 0
                    End If
                    RsAuto.Update()
                End If
            Next
            If GG = "1" Then
                ' NBR, OURNBR and BRAND fill the first three boxes, and the joined model text
                ' built next goes to Txt3.
                Txt0.Text = RsAuto.Fields("NBR").Value
                Txt1.Text = RsAuto.Fields("OURNBR").Value
                Txt2.Text = RsAuto.Fields("BRAND").Value
                ' Trim returns strings, so + joins the three parts instead of adding them.
                ' Normalized zeros give "000", and "X1 ", " 7", "99" give "X179".
                Txt3.Text = Trim(RsAuto.Fields("MODELA").Value) + Trim(RsAuto.Fields("MODELB").Value) + Trim(RsAuto.Fields("YEA").Value)
                ' UNIT and DES1 fill Txt4 and Txt5, leaving Txt6 to Txt16 blank.
                Txt4.Text = RsAuto.Fields("UNIT").Value
                Txt5.Text = RsAuto.Fields("DES1").Value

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
        '-----型號列表
        If TxtR1Show = "FCTY" Then
            ' This is the only list whose null pass sits inside the GG "1" branch.
            If GG = "1" Then
                ' Here nulls are replaced only when GG is "1", so clearing the boxes leaves the
                ' record untouched.
                For z As Integer = 0 To Rs1.Fields.Count - 1
                    ' The null test only decides whether the value is replaced. The Update below
                    ' runs either way.
                    If (IsDBNull(Rs1.Fields(z).Value)) Then
                        If (Rs1.Fields(z).Type = 202) Then
                            Rs1.Fields(z).Value = ""
                        Else
                            Rs1.Fields(z).Value = 0
                        End If
                    End If
                    ' Update runs for every field, null or not, so a record with 20 fields is
                    ' written 20 times each time it is shown.
                    Rs1.Update()
                Next

                ' FCTY fills eight boxes, Txt0 to Txt7. The last two come from CSTDLR and CFTCBM,
                ' which FALIST also reads, but here without a separate DBNull test.
                Txt0.Text = Rs1.Fields("NBR").Value
                Txt1.Text = Rs1.Fields("OURNBR").Value
                Txt2.Text = Rs1.Fields("FCTYNBR").Value
                Txt3.Text = Rs1.Fields("DES1").Value
                ' These reads meet no DBNull, because the loop just above replaced every null
                ' column of this row.
                Txt4.Text = Rs1.Fields("NOWPRC").Value
                Txt5.Text = Rs1.Fields("PDTE").Value
                Txt6.Text = Rs1.Fields("CSTDLR").Value
                Txt7.Text = Rs1.Fields("CFTCBM").Value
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
        ' SASO applies the per-null Update pass to Rs1 before the GG test, as BIGCLASS, CSLIST and
        ' FALIST do.
        If TxtR1Show = "SASO" Then

            For z As Integer = 0 To Rs1.Fields.Count - 1
                If (IsDBNull(Rs1.Fields(z).Value)) Then

                    If (Rs1.Fields(z).Type = 202) Then

                        Rs1.Fields(z).Value = ""
                    Else
                        Rs1.Fields(z).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            If GG = "1" Then
                ' SASONBR, FCTY, SDES1 and ITMREC fill Txt0 to Txt3 in that order, and the other
                ' 13 boxes are blanked.
                Txt0.Text = Rs1.Fields("SASONBR").Value
                Txt1.Text = Rs1.Fields("FCTY").Value
                Txt2.Text = Rs1.Fields("SDES1").Value
                Txt3.Text = Rs1.Fields("ITMREC").Value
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
        ' UNIT also replaces nulls in Rs1 and saves each one before GG is checked.
        If TxtR1Show = "UNIT" Then

            For z As Integer = 0 To Rs1.Fields.Count - 1
                If (IsDBNull(Rs1.Fields(z).Value)) Then

                    If (Rs1.Fields(z).Type = 202) Then

                        Rs1.Fields(z).Value = ""
                    Else
                        Rs1.Fields(z).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            If GG = "1" Then
                ' Three columns are shown, the fewest of any list. ITMREC lands in Txt2 here but
                ' in Txt3 for SASO.
                Txt0.Text = Rs1.Fields("UNIT").Value
                Txt1.Text = Rs1.Fields("CUNIT").Value
                Txt2.Text = Rs1.Fields("ITMREC").Value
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
            ' As in every branch, GG "0" empties all 17 boxes. The method ends after this block,
            ' so a call with any other GG returns the boxes exactly as they were created.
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
End Class
