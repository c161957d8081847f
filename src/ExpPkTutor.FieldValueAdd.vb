' FieldValueAdd replaces the seventeen shared text boxes Txt0 to Txt16 with new ones, sizes them
' from the screen scale factors, and fills them from the current row of one recordset. The mode
' string TxtR1Show picks both the recordset and how its columns map to the boxes. GG picks between
' loading the row ("1") and blanking every box ("0"). Each mode leaves the boxes it does not use
' empty. Callers must position the chosen recordset on a valid row before calling, and in PKAM
' mode the call also writes to Rs1. The boxes are only created and filled here; they are not
' placed on the form or added to any control collection.
Imports ADODB
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Class-level Double used only as the field index in the PKAM normalisation loop, so its last
    ''' value stays after the call.
    ''' </summary>
    Dim Lti As Double
    Public Sub FieldValueAdd()
        ' Each call builds fresh TextBox instances, so references held in Txt0 to Txt16 from an
        ' earlier call are dropped, not reused.
        Txt0 = New TextBox
        ' Font size scales with ScrRate2 and height with ScrRate; for example, ScrRate 0.05 gives
        ' CInt(20.0) = 20 pixels. CInt rounds halves to even.
        Txt0.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt0.Height = CInt(ScrRate * 400)
        Txt1 = New TextBox
        Txt1.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt1.Height = CInt(ScrRate * 400)
        Txt2 = New TextBox
        Txt2.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt2.Height = CInt(ScrRate * 400)
        Txt3 = New TextBox
        Txt3.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt3.Height = CInt(ScrRate * 400)
        Txt4 = New TextBox
        Txt4.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt4.Height = CInt(ScrRate * 400)
        Txt5 = New TextBox
        Txt5.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt5.Height = CInt(ScrRate * 400)
        Txt6 = New TextBox
        Txt6.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt6.Height = CInt(ScrRate * 400)
        Txt7 = New TextBox
        Txt7.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt7.Height = CInt(ScrRate * 400)
        Txt8 = New TextBox
        Txt8.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt8.Height = CInt(ScrRate * 400)
        Txt9 = New TextBox
        Txt9.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt9.Height = CInt(ScrRate * 400)
        Txt10 = New TextBox
        Txt10.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt10.Height = CInt(ScrRate * 400)
        Txt11 = New TextBox
        Txt11.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt11.Height = CInt(ScrRate * 400)
        Txt12 = New TextBox
        Txt12.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt12.Height = CInt(ScrRate * 400)
        Txt13 = New TextBox
        Txt13.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt13.Height = CInt(ScrRate * 400)
        Txt14 = New TextBox
        Txt14.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt14.Height = CInt(ScrRate * 400)
        Txt15 = New TextBox
        Txt15.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt15.Height = CInt(ScrRate * 400)
        Txt16 = New TextBox
        Txt16.Font() = New Drawing.Font("細明體", ScrRate2 * 12)
        Txt16.Height = CInt(ScrRate * 400)
        ' The mode literals are all distinct, so at most one branch runs. If no mode matches, or
        ' GG is neither "1" nor "0", the boxes keep the empty text of a new TextBox.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are null-checked in this mode; a DBNull in any later
                ' column assigned here makes the String conversion throw.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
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
                ' Txt15 and Txt16 have no column in this mode, so they are set empty.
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
        ' ODAM and QTAM share one column layout read from Rs1.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If GG = "1" Then
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                ' CaseType "ST" shows DESP1 as the description; any other CaseType shows DES1.
                If CaseType = "ST" Then
                    Txt3.Text = Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = Rs1.Fields("DES1").Value
                End If
                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("UNIT").Value
                Txt6.Text = Rs1.Fields("QUP").Value
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("PICST").Value
                ' Txt9 comes from OPFT, not from the row, so it shows whatever OPFT holds at call
                ' time.
                Txt9.Text = OPFT
                Txt10.Text = Rs1.Fields("CST").Value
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
        ' No column in this mode is null-checked, so every one must hold a value or the assignment
        ' throws.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("QUP").Value
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value
                Txt12.Text = RsQtst.Fields("DES1").Value
                Txt13.Text = RsQtst.Fields("PICST").Value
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
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                ' Before reading, every null field in the current Rs1 row is replaced, and Update
                ' is called after each replacement. adVarWChar fields get "" and every other type,
                ' including other text types, gets 0. This changes the recordset itself, so later
                ' readers see "" or 0 where there was a null. The zero comparisons below depend on
                ' it, because comparing DBNull with 0 would fail.
                For Lti = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(Lti).Value) Then
                        If Rs1.Fields(Lti).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(Lti).Value = ""
                        Else
                            Rs1.Fields(Lti).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("PIODNB").Value
                ' CaseType "RT" takes the record number from CSREC; any other CaseType takes it
                ' from RCN. In both cases a 0 is shown as blank.
                If CaseType = "RT" Then
                    If Rs1.Fields("CSREC").Value <> 0 Then
                        Txt2.Text = Rs1.Fields("CSREC").Value
                    Else
                        Txt2.Text = ""
                    End If
                Else
                    If Rs1.Fields("RCN").Value <> 0 Then
                        Txt2.Text = Rs1.Fields("RCN").Value
                    Else
                        Txt2.Text = ""
                    End If
                End If
                If Rs1.Fields("PK1").Value <> 0 Then
                    ' The count and the PKTL text are joined with no separator; for example, PK1
                    ' 12 with PKTL "X" shows "12X". A PK1 of 0, including one that was null before
                    ' the loop, shows blank.
                    Txt3.Text = Rs1.Fields("PK1").Value & Rs1.Fields("PKTL").Value
                Else
                    Txt3.Text = ""
                End If
                If Rs1.Fields("PK2").Value <> 0 Then
                    Txt4.Text = Rs1.Fields("PK2").Value & Rs1.Fields("PKTL").Value
                Else
                    Txt4.Text = ""
                End If
                ' The "######" pattern has only digit placeholders, so leading zeros are dropped,
                ' a value of 0 formats as an empty string, and fractions are rounded; for example,
                ' 3.6 becomes "4".
                Txt5.Text = Format(Rs1.Fields("CTN1").Value, "######")
                Txt6.Text = Rs1.Fields("SQ").Value
                ' NW and GW follow the same rule: 0 shows blank, and any other value is shown as
                ' stored.
                If Rs1.Fields("NW").Value <> 0 Then
                    Txt7.Text = Rs1.Fields("NW").Value
                Else
                    Txt7.Text = ""
                End If
                If Rs1.Fields("GW").Value <> 0 Then
                    Txt8.Text = Rs1.Fields("GW").Value
                Else
                    Txt8.Text = ""
                End If
                ' A MEA of 0 shows blank. A nonzero MEA gets a leading "*" only when CFTCBM
                ' differs from FRTCAC and is not blank. For example, MEA 1.5 with CFTCBM "A" and
                ' FRTCAC "B" shows "*1.5". With CFTCBM "B", or with a blank CFTCBM, it shows
                ' "1.5".
                If Rs1.Fields("MEA").Value <> 0 Then
                    If Rs1.Fields("CFTCBM").Value <> FRTCAC Then
                        If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                            Txt9.Text = "*" & Rs1.Fields("MEA").Value
                        Else
                            Txt9.Text = Rs1.Fields("MEA").Value
                        End If
                    Else
                        Txt9.Text = Rs1.Fields("MEA").Value
                    End If
                Else
                    Txt9.Text = ""
                End If
                ' NBR, DES1 and DESP1 are read after the normalisation loop, so a null in any of
                ' them appears as "" if the field is adVarWChar, or as 0 otherwise.
                Txt10.Text = Rs1.Fields("NBR").Value
                Txt11.Text = Rs1.Fields("DES1").Value
                Txt12.Text = Rs1.Fields("DESP1").Value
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
        ' This mode reads Rs15 and applies no null normalisation. FCTY, SNME and PIODNB must be
        ' non-null. The six subtotal and remainder columns after them show blank when they equal
        ' 0.
        If TxtR1Show = "PKMEA" Then
            If GG = "1" Then
                Txt0.Text = Rs15.Fields("FCTY").Value
                Txt1.Text = Rs15.Fields("SNME").Value
                Txt2.Text = Rs15.Fields("PIODNB").Value
                ' Comparing with 0 requires SUBPKG to hold a value; a DBNull here fails the
                ' comparison instead of falling through to the blank case.
                If Rs15.Fields("SUBPKG").Value <> 0 Then
                    Txt3.Text = Rs15.Fields("SUBPKG").Value
                Else
                    Txt3.Text = ""
                End If
                If Rs15.Fields("SUBMEA").Value <> 0 Then
                    Txt4.Text = Rs15.Fields("SUBMEA").Value
                Else
                    Txt4.Text = ""
                End If
                If Rs15.Fields("SUBAMT").Value <> 0 Then
                    Txt5.Text = Rs15.Fields("SUBAMT").Value
                Else
                    Txt5.Text = ""
                End If
                If Rs15.Fields("RESMEA").Value <> 0 Then
                    Txt6.Text = Rs15.Fields("RESMEA").Value
                Else
                    Txt6.Text = ""
                End If
                If Rs15.Fields("RESAMT").Value <> 0 Then
                    Txt7.Text = Rs15.Fields("RESAMT").Value
                Else
                    Txt7.Text = ""
                End If
                If Rs15.Fields("SUBTGW").Value <> 0 Then
                    Txt8.Text = Rs15.Fields("SUBTGW").Value
                Else
                    Txt8.Text = ""
                End If
                ' Only Txt0 to Txt8 carry data in this mode; Txt9 to Txt16 are cleared.
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' Clearing mirrors the other modes, so a GG of "0" gives all seventeen boxes empty
            ' text whatever the recordset holds.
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
