' Builds a fresh set of twenty-one text boxes, Txt0 to Txt20, and fills them from one of three
' recordsets, chosen by the display mode in TxtR1Show. Mode ODQTRCD reads the current row of Rs2,
' ODAM reads Rs5 and PKAM reads Rs1. A GG value of "1" loads the row and "0" blanks the boxes.
' Before reading Rs5 or Rs1, the code rewrites null fields in the current record to empty text or
' zero and saves them, so the quantity arithmetic that follows works on plain values. Sizing comes
' from the shared FontRate and ScrRate scale factors, and each recordset must already be
' positioned on the row to show.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call drops the previous Txt0 to Txt20 references and creates new boxes. This method
    ''' sets only font, height and text, and adds none of the boxes to a control collection. A new
    ''' TextBox starts with empty text, so a TxtR1Show or GG value that matches no branch leaves
    ''' every box blank. The same holds for any box a branch does not assign.
    ''' </summary>
    Sub FieldValueAdd()
        Txt0 = New TextBox
        ' Font size and height scale linearly. With FontRate 1.5 the font is 12 points, and with
        ' ScrRate 0.1 the requested height is 30. Every box gets its own Font object with the same
        ' settings.
        Txt0.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt0.Height = ScrRate * 300
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt1.Height = ScrRate * 300
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt2.Height = ScrRate * 300
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt3.Height = ScrRate * 300
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt4.Height = ScrRate * 300
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt5.Height = ScrRate * 300
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt6.Height = ScrRate * 300
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt7.Height = ScrRate * 300
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt8.Height = ScrRate * 300
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt9.Height = ScrRate * 300
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt10.Height = ScrRate * 300
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt11.Height = ScrRate * 300
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt12.Height = ScrRate * 300
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt13.Height = ScrRate * 300
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt14.Height = ScrRate * 300
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt15.Height = ScrRate * 300
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt16.Height = ScrRate * 300
        Txt17 = New TextBox
        Txt17.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt17.Height = ScrRate * 300
        Txt18 = New TextBox
        Txt18.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt18.Height = ScrRate * 300
        Txt19 = New TextBox
        Txt19.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt19.Height = ScrRate * 300
        Txt20 = New TextBox
        Txt20.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt20.Height = ScrRate * 300
        ' In order mode, fields come straight from the current Rs2 row into Txt0 to Txt14. Txt15
        ' and Txt16 are emptied on load, and Txt17 to Txt20 are not assigned.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are tested for a database null here, and a null shows
                ' as empty text. The remaining Rs2 fields are assigned without a null test.
                If IsDBNull(Rs2.Fields("PINUMBER").Value) = False Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If IsDBNull(Rs2.Fields("ODRNBR").Value) = False Then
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
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' GG "0" blanks the same seventeen boxes the load branch fills. The boxes were just
            ' created and are already empty, so this branch makes the cleared state explicit.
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
        ' Amount mode reads Rs5. Its null cleanup runs before GG is checked, so it happens even
        ' when the boxes are about to be blanked.
        If TxtR1Show = "ODAM" Then
            ' Field type 202 is the ADO wide variable-length string type, and such fields get
            ' empty text; every other type gets 0. Update is called after each replaced field, so
            ' the change is saved to the current record and not only to the display.
            For kk = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(kk).Value) = True Then
                    If Rs5.Fields(kk).Type = 202 Then
                        Rs5.Fields(kk).Value = ""
                    Else
                        Rs5.Fields(kk).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next
            ' The PK operation type and all other types lay out the same Rs5 data in different box
            ' orders. Both depend on the cleanup above, because the arithmetic below has no null
            ' checks of its own.
            If NowOPerType = "PK" Then
                If GG = "1" Then
                    Txt0.Text = Rs5.Fields("MEMK").Value
                    Txt1.Text = Rs5.Fields("ITMREC").Value
                    Txt2.Text = Rs5.Fields("FCTY").Value
                    Txt3.Text = Rs5.Fields("NBR").Value
                    ' The remaining quantity is QTY less the ten fields BQ01 to BQ10, and it is
                    ' recomputed inline wherever it is needed. For example, QTY 100 with BQ01 30,
                    ' BQ02 10 and the rest 0 gives 60.
                    Txt4.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value

                    ' A nonzero BQ20 replaces the computed remaining quantity in Txt5. When BQ20
                    ' is zero, Txt5 repeats the remainder shown in Txt4.
                    If Rs5.Fields("BQ20").Value = 0 Then
                        Txt5.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    Else
                        Txt5.Text = Rs5.Fields("BQ20").Value
                    End If
                    ' A nonzero BQ19 supplies both counts directly, BQ19 into Txt6 and BQ18 into
                    ' Txt7. Only when BQ19 is zero are they derived from the remaining quantity.
                    If Rs5.Fields("BQ19").Value = 0 Then
                        ' The test keeps a zero or negative QNTY out of the division, and also a
                        ' remaining quantity that is zero or below; in either case both boxes show
                        ' empty. VB's And does not short-circuit, but the condition itself
                        ' contains no division, so both sides can be evaluated without harm.
                        If Rs5.Fields("QNTY").Value > 0 And (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then
                            ' Txt6 gets the whole number of QNTY-sized units in the remainder, and
                            ' Txt7 gets what is left over. For example, remaining 60 with QNTY 25
                            ' gives Int(2.4) = 2 and 60 - 25 * 2 = 10. Both operands are positive
                            ' here, so Int rounding down equals truncation.
                            Txt6.Text = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                            Txt7.Text = (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) - Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                        Else
                            Txt6.Text = ""
                            Txt7.Text = ""
                        End If
                    Else
                        Txt6.Text = Rs5.Fields("BQ19").Value
                        Txt7.Text = Rs5.Fields("BQ18").Value
                    End If
                    ' Txt8 shows QNTY, the divisor used above. Txt12 shows the unreduced QTY,
                    ' beside the remaining quantity repeated in Txt13.
                    Txt8.Text = Rs5.Fields("QNTY").Value
                    Txt9.Text = Rs5.Fields("NW").Value
                    Txt10.Text = Rs5.Fields("GW").Value
                    Txt11.Text = Rs5.Fields("PACK").Value
                    Txt12.Text = Rs5.Fields("QTY").Value
                    Txt13.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    ' Txt14 to Txt16 each show one of the first three BQ fields joined by a slash
                    ' to its matching PK field, for example 30/2.
                    Txt14.Text = Rs5.Fields("BQ01").Value & "/" & Rs5.Fields("PK01").Value
                    Txt15.Text = Rs5.Fields("BQ02").Value & "/" & Rs5.Fields("PK02").Value
                    Txt16.Text = Rs5.Fields("BQ03").Value & "/" & Rs5.Fields("PK03").Value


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
            Else
                ' For every other operation type, the same Rs5 fields land in a different order.
                ' PK1, PK2 and PKTL are added, the whole-unit count goes to Txt14 and the leftover
                ' to Txt9.
                If GG = "1" Then
                    Txt0.Text = Rs5.Fields("MEMK").Value
                    Txt1.Text = Rs5.Fields("ITMREC").Value
                    Txt2.Text = Rs5.Fields("PK1").Value
                    Txt3.Text = Rs5.Fields("PK2").Value
                    Txt4.Text = Rs5.Fields("QNTY").Value
                    Txt5.Text = Rs5.Fields("NW").Value
                    Txt6.Text = Rs5.Fields("GW").Value
                    Txt7.Text = Rs5.Fields("PACK").Value
                    Txt8.Text = Rs5.Fields("PKTL").Value
                    ' The BQ19 override and the division work as in the PK layout. When the guard
                    ' fails, however, both boxes show "0" rather than empty text.
                    If Rs5.Fields("BQ19").Value = 0 Then
                        If Rs5.Fields("QNTY").Value > 0 And (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then
                            Txt14.Text = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                            Txt9.Text = (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) - Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                        Else
                            Txt14.Text = "0"
                            Txt9.Text = "0"
                        End If
                    Else
                        Txt14.Text = Rs5.Fields("BQ19").Value
                        Txt9.Text = Rs5.Fields("BQ18").Value
                    End If
                    ' Txt11 holds QTY and Txt13 the remaining quantity, which are the values Txt12
                    ' and Txt13 show in the PK layout.
                    Txt10.Text = Rs5.Fields("NBR").Value
                    Txt11.Text = Rs5.Fields("QTY").Value
                    Txt12.Text = Rs5.Fields("FCTY").Value
                    Txt13.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    ' Only two BQ/PK pairs are shown here, in Txt15 and Txt16, because Txt14
                    ' carries the whole-unit count. Txt17 to Txt20 are left empty in both ODAM
                    ' layouts.
                    Txt15.Text = Rs5.Fields("BQ01").Value & "/" & Rs5.Fields("PK01").Value
                    Txt16.Text = Rs5.Fields("BQ02").Value & "/" & Rs5.Fields("PK02").Value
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

        End If
        ' Packing mode reads Rs1. Unlike ODAM, its null cleanup sits inside the GG "1" branch, so
        ' blanking the boxes never writes to the record.
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                ' Rs1 gets the same cleanup as Rs5: type 202 fields become empty text, all others
                ' become 0, and each change is saved with Update. As a result, the zero and blank
                ' tests below never see a null.
                For kk = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(kk).Value) = True Then
                        If Rs1.Fields(kk).Type = 202 Then
                            Rs1.Fields(kk).Value = ""
                        Else
                            Rs1.Fields(kk).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("PIODNB").Value
                Txt2.Text = Rs1.Fields("RCN").Value
                Txt3.Text = Rs1.Fields("CSREC").Value
                ' PK1, PK2, NW and GW treat zero as not set and show an empty box. After the
                ' cleanup, a field that was null is also 0, so it shows empty too.
                If Rs1.Fields("PK1").Value <> 0 Then
                    Txt4.Text = Rs1.Fields("PK1").Value
                Else
                    Txt4.Text = ""
                End If
                ' S2 and PKTL are trimmed only for the blank test. A non-blank value is shown
                ' untrimmed, while a value made only of spaces shows as empty.
                If Trim(Rs1.Fields("S2").Value) <> "" Then
                    Txt5.Text = Rs1.Fields("S2").Value

                Else
                    Txt5.Text = ""
                End If
                If Rs1.Fields("PK2").Value <> 0 Then
                    Txt6.Text = Rs1.Fields("PK2").Value
                Else
                    Txt6.Text = ""
                End If
                If Trim(Rs1.Fields("PKTL").Value) <> "" Then
                    Txt7.Text = Rs1.Fields("PKTL").Value
                Else
                    Txt7.Text = ""
                End If
                    ' The format has digit placeholders only, so CTN1 is rounded to a whole
                    ' number. A value of 0 produces empty text rather than "0".
                    Txt8.Text = Format(Rs1.Fields("CTN1").Value, "######")
                    Txt9.Text = Rs1.Fields("A1").Value
                    Txt10.Text = Rs1.Fields("SQ").Value
                    If Rs1.Fields("NW").Value <> 0 Then
                        Txt11.Text = Rs1.Fields("NW").Value
                    Else
                        Txt11.Text = ""
                    End If
                    If Rs1.Fields("GW").Value <> 0 Then
                        Txt12.Text = Rs1.Fields("GW").Value
                    Else
                        Txt12.Text = ""
                    End If
                    ' A zero MEA shows empty. Any nonzero MEA is shown unchanged, because all
                    ' three branches under the CFTCBM comparison assign the same value. Neither
                    ' ExpTableStru.FRTCAC nor a blank CFTCBM changes Txt13.
                    If Rs1.Fields("MEA").Value <> 0 Then
                        If Rs1.Fields("CFTCBM").Value <> ExpTableStru.FRTCAC Then
                            If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                                Txt13.Text = Rs1.Fields("MEA").Value
                            Else
                                Txt13.Text = Rs1.Fields("MEA").Value
                            End If
                        Else
                            Txt13.Text = Rs1.Fields("MEA").Value
                        End If
                    Else
                        Txt13.Text = ""
                    End If
                    Txt14.Text = Rs1.Fields("NBR").Value
                    Txt15.Text = Rs1.Fields("DESP1").Value
                    Txt16.Text = Rs1.Fields("FCTY").Value
                    ' Txt17 takes the first character of the CTN code, so "4M5" gives "4". Txt18
                    ' below maps the whole code to a label.
                    Txt17.Text = Mid(Rs1.Fields("CTN").Value, 1, 1)
                ' The nested tests compare the complete CTN code against twelve known codes, and
                ' 5P and 5PM get the same label. Any other code leaves Txt18 empty, since nothing
                ' assigns it.
                If Rs1.Fields("CTN").Value = "1O0" Then
                    Txt18.Text = "一樣一箱"
                Else
                    If Rs1.Fields("CTN").Value = "2O1" Then
                        Txt18.Text = "多樣一箱(1)"
                    Else
                        If Rs1.Fields("CTN").Value = "2O2" Then
                            Txt18.Text = "多樣一箱(中)"
                        Else
                            If Rs1.Fields("CTN").Value = "2O3" Then
                                Txt18.Text = "多樣一箱(尾)"
                            Else
                                If Rs1.Fields("CTN").Value = "3O4" Then
                                    Txt18.Text = "一樣多箱"
                                Else
                                    If Rs1.Fields("CTN").Value = "4M5" Then
                                        Txt18.Text = "多樣多箱主項(1)"
                                    Else
                                        If Rs1.Fields("CTN").Value = "4M6" Then
                                            Txt18.Text = "多樣多箱主項(中)"
                                        Else
                                            If Rs1.Fields("CTN").Value = "4M7" Then
                                                Txt18.Text = "多樣多箱主項(尾)"
                                            Else
                                                If Rs1.Fields("CTN").Value = "5P" Then
                                                    Txt18.Text = "零件分裝主項"
                                                Else
                                                    If Rs1.Fields("CTN").Value = "5PM" Then
                                                        Txt18.Text = "零件分裝主項"
                                                    Else
                                                        If Rs1.Fields("CTN").Value = "4MDES" Then
                                                            Txt18.Text = "多樣多箱明細"
                                                        Else
                                                            If Rs1.Fields("CTN").Value = "5PDES" Then
                                                                Txt18.Text = "零件分裝明細"
                                                            Else

                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Only this mode fills Txt17 and Txt18, and Txt19 and Txt20 are blanked whenever a
                ' row loads.
                Txt19.Text = ""
                Txt20.Text = ""
            End If
            ' Blanking in this mode covers all twenty-one boxes, Txt0 to Txt20, including the four
            ' extra boxes that only this mode assigns.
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
                Txt17.Text = ""
                Txt18.Text = ""
                Txt19.Text = ""
                Txt20.Text = ""
            End If
        End If
    End Sub
End Class
