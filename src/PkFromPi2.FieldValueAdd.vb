' Builds a fresh set of text boxes, Txt0 to Txt20, and fills them from the current row of one of
' three recordsets, picked by TxtR1Show. The Rs2 layout ("ODQTRCD") copies header fields such as
' PINUMBER, ODRNBR and CUSTOMER. The Rs5 layout ("ODAM") shows item quantities, laid out one way
' when NowOPerType is "PK" and another way otherwise. The Rs1 layout ("PKAM") shows packing
' details and turns the CTN code into a label. In each layout GG "1" fills the boxes from the row
' and GG "0" blanks them.
Partial Public Class PkFromPi2
    Inherits Form

    ''' <summary>
    ''' Reads the row each recordset is on when called, so the caller must move Rs1, Rs2 or Rs5 to
    ''' the wanted row and set TxtR1Show, GG, NowOPerType and CaseType first; with any other
    ''' TxtR1Show value the new boxes are left with their default empty text.
    ''' </summary>
    Public Sub FieldValueAdd()
        '*動態宣告文字框屬性==========================================================[新增]
        Txt0 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt1 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt2 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt3 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt4 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt5 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt6 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt7 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt8 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt9 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}    '動態宣告文字框
        Txt10 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt11 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt12 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt13 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt14 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt15 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt16 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt17 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt18 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt19 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        Txt20 = New TextBox() With {.Font = New Font("細明體", FontRate * 9), .Height = (300 * ScrRate)}   '動態宣告文字框
        ' Header layout from Rs2, using Txt0 to Txt16 only.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' PINUMBER and ODRNBR are tested for DBNull and shown as empty text when null.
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
                ' The fields from here on are assigned straight from the row with no DBNull test.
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
                ' Txt17 to Txt20 are not set in this layout, so they keep the empty text of the
                ' newly created boxes.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' GG "0" blanks the same seventeen boxes that GG "1" fills.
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

        ' Item layout from Rs5; the null pass below runs before the GG test, so it happens even
        ' when the boxes are only being cleared.
        If TxtR1Show = "ODAM" Then
            ' Replaces every DBNull in the current Rs5 row, so the BQ sums and Text assignments
            ' below only ever meet strings or numbers.
            For I1 As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(I1).Value) Then
                    ' Fields of type code 202 get an empty string; every other type gets 0.
                    If Rs5.Fields(I1).Type = 202 Then
                        Rs5.Fields(I1).Value = ""
                    Else
                        Rs5.Fields(I1).Value = 0
                    End If
                    ' Update is called once for each field it changes, so the replaced values are
                    ' written back to the recordset, not just shown.
                    Rs5.Update()
                End If
            Next
            ' PK and non-PK layouts show the same quantity figures, but in different boxes.
            If NowOPerType = "PK" Then    '當為PK
                If GG = "1" Then
                    Txt0.Text = Rs5.Fields("MEMK").Value
                    Txt1.Text = Rs5.Fields("ITMREC").Value
                    Txt2.Text = Rs5.Fields("FCTY").Value
                    Txt3.Text = Rs5.Fields("NBR").Value
                    ' Remaining quantity is QTY minus BQ01 through BQ10; for example QTY 100, BQ01
                    ' 20 and BQ02 5, with the rest 0, gives 75.
                    Txt4.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    ' BQ20 of 0 means no stored value, so the remaining quantity is shown; any
                    ' non-zero BQ20 is shown in its place.
                    If Rs5.Fields("BQ20").Value = 0 Then
                        Txt5.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    Else
                        Txt5.Text = Rs5.Fields("BQ20").Value
                    End If

                    ' BQ19 of 0 means the carton split is worked out here; otherwise the stored
                    ' BQ19 and BQ18 are shown instead.
                    If Rs5.Fields("BQ19").Value = 0 Then
                        ' The split needs QNTY above 0 and a positive remaining quantity; the QNTY
                        ' test keeps the division below from ever dividing by zero.
                        If Rs5.Fields("QNTY").Value > 0 And (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then
                            ' Full cartons are the remaining quantity divided by QNTY, rounded
                            ' down by Int; 75 left with QNTY 12 gives 6.
                            Txt6.Text = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                            ' The leftover is the remaining quantity minus QNTY times the full
                            ' cartons; 75 minus 12 times 6 gives 3.
                            Txt7.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
                        Else
                            ' When no split can be made, both boxes are left empty rather than
                            ' showing zero.
                            Txt6.Text = ""
                            Txt7.Text = ""
                        End If
                    Else
                        ' Stored full cartons go in Txt6 and the stored leftover in Txt7, matching
                        ' the computed case.
                        Txt6.Text = Rs5.Fields("BQ19").Value
                        Txt7.Text = Rs5.Fields("BQ18").Value
                    End If

                    Txt8.Text = Rs5.Fields("QNTY").Value
                    Txt9.Text = Rs5.Fields("NW").Value
                    Txt10.Text = Rs5.Fields("GW").Value
                    Txt11.Text = Rs5.Fields("PACK").Value
                    Txt12.Text = Rs5.Fields("QTY").Value
                    ' Txt13 is the sum of BQ01 to BQ10, so Txt12 minus Txt13 always equals the
                    ' remaining quantity in Txt4.
                    Txt13.Text = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                    ' Joins each BQ value and its PK value with a slash; BQ01 20 and PK01 5 show
                    ' as "20/5". Only slots 01 to 03 are displayed here.
                    Txt14.Text = Rs5.Fields("BQ01").Value & "/" & Rs5.Fields("PK01").Value
                    Txt15.Text = Rs5.Fields("BQ02").Value & "/" & Rs5.Fields("PK02").Value
                    Txt16.Text = Rs5.Fields("BQ03").Value & "/" & Rs5.Fields("PK03").Value
                End If
                ' Blanks Txt0 to Txt16 for the PK layout.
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

            Else                                      '非PK狀態是INV

                ' Non-PK layout: the same fields, but QNTY, NW, GW and PACK move to Txt4 to Txt7,
                ' and the carton split goes to Txt14 and Txt9.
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
                    ' Same BQ19 override and same full-carton and leftover arithmetic as the PK
                    ' layout, with full cartons in Txt14 and the leftover in Txt9.
                    If Rs5.Fields("BQ19").Value = 0 Then

                        If Rs5.Fields("QNTY").Value > 0 And (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then
                            Txt14.Text = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                            Txt9.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
                        Else
                            ' Unlike the PK layout, a split that cannot be made shows "0" in both
                            ' boxes instead of empty text.
                            Txt14.Text = "0"
                            Txt9.Text = "0"
                        End If

                    Else
                        Txt14.Text = Rs5.Fields("BQ19").Value
                        Txt9.Text = Rs5.Fields("BQ18").Value
                    End If

                    Txt10.Text = Rs5.Fields("NBR").Value
                    Txt11.Text = Rs5.Fields("QTY").Value
                    Txt12.Text = Rs5.Fields("FCTY").Value
                    ' Txt13 holds the remaining quantity, QTY minus BQ01 to BQ10, while Txt11
                    ' holds the full QTY.
                    Txt13.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    ' Only slots 01 and 02 are shown as "BQ/PK" pairs in this layout.
                    Txt15.Text = Rs5.Fields("BQ01").Value & "/" & Rs5.Fields("PK01").Value
                    Txt16.Text = Rs5.Fields("BQ02").Value & "/" & Rs5.Fields("PK02").Value
                End If
                ' Blanks Txt0 to Txt16 for the non-PK layout.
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

        ' Packing layout from Rs1; this is the only layout that uses Txt17 to Txt20.
        If TxtR1Show = "PKAM" Then

            If GG = "1" Then
                ' Here the DBNull pass runs only when GG is "1", with the same rule as for Rs5: ""
                ' for type code 202 and 0 otherwise, each change written back with Update.
                For I1 As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I1).Value) Then
                        If Rs1.Fields(I1).Type = 202 Then
                            Rs1.Fields(I1).Value = ""
                        Else
                            Rs1.Fields(I1).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("PIODNB").Value
                ' CaseType "RT" shows CSREC; any other CaseType shows RCN. A value of 0 is shown
                ' as empty text in both cases.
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

                ' Numeric fields of 0, including the zeros put in by the DBNull pass, are shown as
                ' empty text rather than "0".
                If Rs1.Fields("PK1").Value <> 0 Then
                    Txt3.Text = Rs1.Fields("PK1").Value
                Else
                    Txt3.Text = ""
                End If

                ' S2 and PKTL are trimmed only for the test; a value made only of spaces shows as
                ' empty, and any other value is shown untrimmed.
                If Trim(Rs1.Fields("S2").Value) <> "" Then
                    Txt4.Text = Rs1.Fields("S2").Value
                Else
                    Txt4.Text = ""
                End If

                If Rs1.Fields("PK2").Value <> 0 Then
                    Txt5.Text = Rs1.Fields("PK2").Value
                Else
                    Txt5.Text = ""
                End If

                If Trim(Rs1.Fields("PKTL").Value) <> "" Then
                    Txt6.Text = Rs1.Fields("PKTL").Value
                Else
                    Txt6.Text = ""
                End If

                ' The "#" placeholders print whole digits without leading zeros, so CTN1 of 0
                ' gives empty text.
                Txt7.Text = Format(Rs1.Fields("CTN1").Value, "######")
                Txt8.Text = Rs1.Fields("A1").Value
                Txt9.Text = Rs1.Fields("SQ").Value
                If Rs1.Fields("NW").Value <> 0 Then
                    Txt10.Text = Rs1.Fields("NW").Value
                Else
                    Txt10.Text = ""
                End If
                If Rs1.Fields("GW").Value <> 0 Then
                    Txt11.Text = Rs1.Fields("GW").Value
                Else
                    Txt11.Text = ""
                End If
                ' Each branch of the CFTCBM tests assigns MEA, so the box shows MEA whenever it is
                ' non-zero and is empty when it is 0.
                If Rs1.Fields("MEA").Value <> 0 Then
                    If Rs1.Fields("CFTCBM").Value <> ExpTableStru.FRTCAC Then
                        If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                            Txt12.Text = Rs1.Fields("MEA").Value
                        Else
                            Txt12.Text = Rs1.Fields("MEA").Value
                        End If
                    Else
                        Txt12.Text = Rs1.Fields("MEA").Value
                    End If
                Else
                    Txt12.Text = ""
                End If

                Txt13.Text = Rs1.Fields("NBR").Value
                Txt14.Text = Rs1.Fields("DESP1").Value
                Txt15.Text = Rs1.Fields("FCTY").Value
                ' Txt16 takes the first character of CTN, so "4M5" gives "4".
                Txt16.Text = Mid(Rs1.Fields("CTN").Value, 1, 1)

                ' Turns the CTN code into a label in Txt17; only exact matches count, so "4m5" or
                ' a code with spaces matches none of them.
                If Rs1.Fields("CTN").Value = "1O0" Then
                    Txt17.Text = "一樣一箱"
                Else
                    If Rs1.Fields("CTN").Value = "2O1" Then
                        Txt17.Text = "多樣一箱(1)"
                    Else
                        If Rs1.Fields("CTN").Value = "2O2" Then
                            Txt17.Text = "多樣一箱(中)"
                        Else
                            If Rs1.Fields("CTN").Value = "2O3" Then
                                Txt17.Text = "多樣一箱(尾)"

                            Else
                                If Rs1.Fields("CTN").Value = "3O4" Then
                                    Txt17.Text = "一樣多箱"
                                Else
                                    If Rs1.Fields("CTN").Value = "4M5" Then
                                        Txt17.Text = "多樣多箱主項(1)"
                                    Else
                                        If Rs1.Fields("CTN").Value = "4M6" Then
                                            Txt17.Text = "多樣多箱主項(中)"
                                        Else
                                            If Rs1.Fields("CTN").Value = "4M7" Then
                                                Txt17.Text = "多樣多箱主項(尾)"
                                            Else
                                                ' "5P" and "5PM" both give the same label.
                                                If Rs1.Fields("CTN").Value = "5P" Then
                                                    Txt17.Text = "零件分裝主項"
                                                Else
                                                    If Rs1.Fields("CTN").Value = "5PM" Then
                                                        Txt17.Text = "零件分裝主項"
                                                    Else
                                                        If Rs1.Fields("CTN").Value = "4MDES" Then
                                                            Txt17.Text = "多樣多箱明細"
                                                        Else
                                                            ' A CTN code that matches none of these leaves Txt17
                                                            ' with the empty text of the newly created box.
                                                            If Rs1.Fields("CTN").Value = "5PDES" Then
                                                                Txt17.Text = "零件分裝明細"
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
                ' Txt18 to Txt20 are always blank in this layout, even when a row is shown.
                Txt18.Text = ""
                Txt19.Text = ""
                Txt20.Text = ""
            End If

            ' Blanks all 21 boxes, Txt0 to Txt20, for the packing layout.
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
