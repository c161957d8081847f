' FieldValueAdd creates seventeen new text boxes, Txt0 through Txt16, each with the same font and
' height scaled by the screen ratios in ProSinMdl01. It then fills them from the current record of
' one recordset, chosen by TxtR1Show: Rs2 for ODQTRCD, Rs1 for ODAM, QTAM and PKAM, RsQtst for
' QTSTATU, and Rs15 for PKMEA. ProSinMdl01.GG decides between copying that record's fields ("1")
' and blanking every box ("0"). Each recordset must already sit on the wanted record before the
' call, because only the current row is read. In the PKAM case the method also writes to Rs1,
' replacing its null fields and calling Update before reading.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level loop counter, used only by the PKAM branch to walk Rs1's fields by index. Being a
    ''' Double, it is converted when passed as the Fields index.
    ''' </summary>
    Dim Lti As Double
    ''' <summary>
    ''' Each call replaces all seventeen Txt references with fresh instances, so any boxes from an
    ''' earlier call are dropped from these fields. This method only creates and fills the boxes; it
    ''' never positions them or adds them to a control collection. If TxtR1Show matches none of the
    ''' five handled values, or GG is neither "1" nor "0", the new boxes keep their default empty
    ''' text.
    ''' </summary>
    Sub FieldValueAdd()
        ' Every box gets font size ScrRate2 * 12 and height ScrRate * 400. For example, ScrRate2 =
        ' 1.25 gives a 15-point font.
        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt0.Height = ProSinMdl01.ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt1.Height = ProSinMdl01.ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt2.Height = ProSinMdl01.ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt3.Height = ProSinMdl01.ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt4.Height = ProSinMdl01.ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt5.Height = ProSinMdl01.ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt6.Height = ProSinMdl01.ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt7.Height = ProSinMdl01.ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt8.Height = ProSinMdl01.ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt9.Height = ProSinMdl01.ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt10.Height = ProSinMdl01.ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt11.Height = ProSinMdl01.ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt12.Height = ProSinMdl01.ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt13.Height = ProSinMdl01.ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt14.Height = ProSinMdl01.ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt15.Height = ProSinMdl01.ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt16.Height = ProSinMdl01.ScrRate * 400
        ' The TxtR1Show tests compare against distinct literals, so at most one of the five blocks
        ' runs per call, even though they are not chained with Else.
        If TxtR1Show = "ODQTRCD" Then
            ' Only PINUMBER and ODRNBR are null-checked and shown as blank when null. The
            ' remaining Rs2 fields are assigned straight to Text, so each must hold a value that
            ' converts to a string.
            If ProSinMdl01.GG = "1" Then
                If Not IsDBNull(ProSinMdl01.Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(ProSinMdl01.Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = ProSinMdl01.Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = ProSinMdl01.Rs2.Fields("DATE").Value
                Txt3.Text = ProSinMdl01.Rs2.Fields("TLE").Value
                Txt4.Text = ProSinMdl01.Rs2.Fields("COUNTRY").Value
                Txt5.Text = ProSinMdl01.Rs2.Fields("TERMS").Value
                Txt6.Text = ProSinMdl01.Rs2.Fields("QDLR").Value
                Txt7.Text = ProSinMdl01.Rs2.Fields("QRAT").Value
                Txt8.Text = ProSinMdl01.Rs2.Fields("QCAC").Value
                Txt9.Text = ProSinMdl01.Rs2.Fields("AM").Value
                Txt10.Text = ProSinMdl01.Rs2.Fields("PUMRK").Value
                Txt11.Text = ProSinMdl01.Rs2.Fields("CUSTOMER").Value
                Txt12.Text = ProSinMdl01.Rs2.Fields("ADDRESS").Value
                Txt13.Text = ProSinMdl01.Rs2.Fields("CITY").Value
                Txt14.Text = ProSinMdl01.Rs2.Fields("ODRDTE").Value
                ' ODQTRCD uses fifteen boxes; Txt15 and Txt16 are cleared so that every box has
                ' defined text.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' GG "0" blanks every box, and this same pattern is repeated in each branch below.
            If ProSinMdl01.GG = "0" Then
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
        ' ODAM and QTAM share one layout drawn from Rs1, in which only ITMREC and CSREC are
        ' guarded against null.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If ProSinMdl01.GG = "1" Then
                If Not IsDBNull(ProSinMdl01.Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = ProSinMdl01.Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(ProSinMdl01.Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = ProSinMdl01.Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                ' CaseType "ST" takes the description from DESP1. Any other CaseType, including an
                ' empty one, takes it from DES1.
                If ProSinMdl01.CaseType = "ST" Then
                    Txt3.Text = ProSinMdl01.Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                End If
                Txt4.Text = ProSinMdl01.Rs1.Fields("QTY").Value
                Txt5.Text = ProSinMdl01.Rs1.Fields("UNIT").Value
                Txt6.Text = ProSinMdl01.Rs1.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.Rs1.Fields("FCTY").Value
                Txt8.Text = ProSinMdl01.Rs1.Fields("PICST").Value
                ' Txt9 is not read from the record; it comes from the shared ExpTableStru.OPFT
                ' value, so it shows whatever that value holds at call time.
                Txt9.Text = ExpTableStru.OPFT
                Txt10.Text = ProSinMdl01.Rs1.Fields("CST").Value
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If ProSinMdl01.GG = "0" Then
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
        ' QTSTATU fills Txt0 through Txt13 straight from RsQtst with no null checks, and clears
        ' the last three boxes.
        If TxtR1Show = "QTSTATU" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = ProSinMdl01.RsQtst.Fields("OURNBR").Value
                Txt1.Text = ProSinMdl01.RsQtst.Fields("NBR").Value
                Txt2.Text = ProSinMdl01.RsQtst.Fields("PINUMBER").Value
                Txt3.Text = ProSinMdl01.RsQtst.Fields("ORCN").Value
                Txt4.Text = ProSinMdl01.RsQtst.Fields("NODRDTE").Value
                Txt5.Text = ProSinMdl01.RsQtst.Fields("QTY").Value
                Txt6.Text = ProSinMdl01.RsQtst.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.RsQtst.Fields("CSTM").Value
                Txt8.Text = ProSinMdl01.RsQtst.Fields("QRAT").Value
                Txt9.Text = ProSinMdl01.RsQtst.Fields("COUNTRY").Value
                Txt10.Text = ProSinMdl01.RsQtst.Fields("FCTY").Value
                Txt11.Text = ProSinMdl01.RsQtst.Fields("CST").Value
                Txt12.Text = ProSinMdl01.RsQtst.Fields("DES1").Value
                Txt13.Text = ProSinMdl01.RsQtst.Fields("PICST").Value
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If ProSinMdl01.GG = "0" Then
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
        ' PKAM is the only branch that edits data. It first normalises Rs1's current record so
        ' that the zero and blank tests below never meet DBNull.
        If TxtR1Show = "PKAM" Then
            If ProSinMdl01.GG = "1" Then
                ' Walks every field of the current Rs1 record by position, from 0 to Count - 1.
                For Lti = 0 To ProSinMdl01.Rs1.Fields.Count - 1
                    If IsDBNull(ProSinMdl01.Rs1.Fields(Lti).Value) Then
                        ' In ADO, field type 202 is adVarWChar. A null text field becomes an empty
                        ' string, and a null field of any other type becomes 0.
                        If ProSinMdl01.Rs1.Fields(Lti).Type = 202 Then
                            ProSinMdl01.Rs1.Fields(Lti).Value = ""
                        Else
                            ProSinMdl01.Rs1.Fields(Lti).Value = 0
                        End If
                        ' Update runs once for each null field found, writing the replacement back
                        ' to the data source right away rather than once after the loop.
                        ProSinMdl01.Rs1.Update()
                    End If
                Next
                Txt0.Text = ProSinMdl01.Rs1.Fields("ITMREC").Value
                Txt1.Text = ProSinMdl01.Rs1.Fields("PIODNB").Value
                ' With CaseType "RT", Txt2 shows CSREC; otherwise it shows RCN. In both cases a
                ' value of 0 is shown as blank instead of "0".
                If ProSinMdl01.CaseType = "RT" Then
                    If ProSinMdl01.Rs1.Fields("CSREC").Value <> 0 Then
                        Txt2.Text = ProSinMdl01.Rs1.Fields("CSREC").Value
                    Else
                        Txt2.Text = ""
                    End If
                Else
                    If ProSinMdl01.Rs1.Fields("RCN").Value <> 0 Then
                        Txt2.Text = ProSinMdl01.Rs1.Fields("RCN").Value
                    Else
                        Txt2.Text = ""
                    End If
                End If
                ' A nonzero PK1 is joined directly to the PKTL text with no separator. For
                ' example, PK1 = 12 and PKTL = "X" give "12X", while PK1 = 0 gives a blank box.
                If ProSinMdl01.Rs1.Fields("PK1").Value <> 0 Then
                    Txt3.Text = ProSinMdl01.Rs1.Fields("PK1").Value & ProSinMdl01.Rs1.Fields("PKTL").Value
                Else
                    Txt3.Text = ""
                End If
                If ProSinMdl01.Rs1.Fields("PK2").Value <> 0 Then
                    Txt4.Text = ProSinMdl01.Rs1.Fields("PK2").Value & ProSinMdl01.Rs1.Fields("PKTL").Value
                Else
                    Txt4.Text = ""
                End If
                ' The "######" pattern has no decimal point, so the count is rounded to a whole
                ' number and insignificant zeros are dropped. For example, 24.6 shows as "25" and
                ' 0 shows as an empty string.
                Txt5.Text = Format(ProSinMdl01.Rs1.Fields("CTN1").Value, "######")
                Txt6.Text = ProSinMdl01.Rs1.Fields("SQ").Value
                ' NW and GW, like the PK and case fields, are shown blank when zero rather than as
                ' "0".
                If ProSinMdl01.Rs1.Fields("NW").Value <> 0 Then
                    Txt7.Text = ProSinMdl01.Rs1.Fields("NW").Value
                Else
                    Txt7.Text = ""
                End If
                If ProSinMdl01.Rs1.Fields("GW").Value <> 0 Then
                    Txt8.Text = ProSinMdl01.Rs1.Fields("GW").Value
                Else
                    Txt8.Text = ""
                End If
                ' A nonzero MEA gets a "*" prefix only when CFTCBM differs from
                ' ExpTableStru.FRTCAC and is not blank after trimming. For example, MEA = 1.5 with
                ' CFTCBM "A" and FRTCAC "B" gives "*1.5". If CFTCBM is "  " or equals FRTCAC, the
                ' box shows "1.5". A zero MEA gives a blank box.
                If ProSinMdl01.Rs1.Fields("MEA").Value <> 0 Then
                    If ProSinMdl01.Rs1.Fields("CFTCBM").Value <> ExpTableStru.FRTCAC Then
                        If Trim(ProSinMdl01.Rs1.Fields("CFTCBM").Value) <> "" Then
                            Txt9.Text = "*" & ProSinMdl01.Rs1.Fields("MEA").Value
                        Else
                            Txt9.Text = ProSinMdl01.Rs1.Fields("MEA").Value
                        End If
                    Else
                        Txt9.Text = ProSinMdl01.Rs1.Fields("MEA").Value
                    End If
                Else
                    Txt9.Text = ""
                End If
                ' Txt10 to Txt12 are copied as they are; after the null replacement above they
                ' hold at least "" or 0.
                Txt10.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                Txt11.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                Txt12.Text = ProSinMdl01.Rs1.Fields("DESP1").Value
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If ProSinMdl01.GG = "0" Then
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
        ' PKMEA reads Rs15 and fills Txt0 to Txt8. The first three fields are copied as they are,
        ' and each subtotal or remainder field after them is shown blank when zero.
        If TxtR1Show = "PKMEA" Then
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = ProSinMdl01.Rs15.Fields("FCTY").Value
                Txt1.Text = ProSinMdl01.Rs15.Fields("SNME").Value
                Txt2.Text = ProSinMdl01.Rs15.Fields("PIODNB").Value
                ' These zero tests assume Rs15's SUB and RES fields are not null, since this
                ' branch does not replace nulls the way the PKAM branch does for Rs1.
                If ProSinMdl01.Rs15.Fields("SUBPKG").Value <> 0 Then
                    Txt3.Text = ProSinMdl01.Rs15.Fields("SUBPKG").Value
                Else
                    Txt3.Text = ""
                End If
                If ProSinMdl01.Rs15.Fields("SUBMEA").Value <> 0 Then
                    Txt4.Text = ProSinMdl01.Rs15.Fields("SUBMEA").Value
                Else
                    Txt4.Text = ""
                End If
                If ProSinMdl01.Rs15.Fields("SUBAMT").Value <> 0 Then
                    Txt5.Text = ProSinMdl01.Rs15.Fields("SUBAMT").Value
                Else
                    Txt5.Text = ""
                End If
                If ProSinMdl01.Rs15.Fields("RESMEA").Value <> 0 Then
                    Txt6.Text = ProSinMdl01.Rs15.Fields("RESMEA").Value
                Else
                    Txt6.Text = ""
                End If
                If ProSinMdl01.Rs15.Fields("RESAMT").Value <> 0 Then
                    Txt7.Text = ProSinMdl01.Rs15.Fields("RESAMT").Value
                Else
                    Txt7.Text = ""
                End If
                If ProSinMdl01.Rs15.Fields("SUBTGW").Value <> 0 Then
                    Txt8.Text = ProSinMdl01.Rs15.Fields("SUBTGW").Value
                Else
                    Txt8.Text = ""
                End If
                ' Boxes Txt9 to Txt16 are unused in this layout and are cleared.
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If ProSinMdl01.GG = "0" Then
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
