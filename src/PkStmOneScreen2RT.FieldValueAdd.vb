' Builds a new set of text boxes, Txt0 to Txt20, and fills them from the current row of one of
' three ADO recordsets, chosen by the TxtR1Show mode string. ODQTRCD reads Rs2, ODAM reads Rs5,
' and PKAM reads Rs1. In each mode, a GG of "1" copies row values and a GG of "0" blanks the
' boxes. FontRate and ScrRate scale the font size and the box height, and NowOPerType picks one of
' two column layouts for ODAM. The method does no EOF or BOF check, so the caller sets these
' shared fields and positions the recordset on the wanted row before calling.
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call assigns brand-new TextBox objects to the Txt fields instead of reusing the old
    ''' ones. Text from a previous call is therefore not carried over, and this method does not add
    ''' the new boxes to any Controls collection.
    ''' </summary>
    Sub FieldValueAdd()
        ' All twenty-one boxes share one font face, a size of FontRate times 8 points and a height
        ' of ScrRate times 300. For example, a FontRate of 1.25 gives a 10-point font and a
        ' ScrRate of 0.1 gives a height of 30.
        Txt0 = New System.Windows.Forms.TextBox
        Txt0.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt0.Height = ScrRate * 300
        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt1.Height = ScrRate * 300
        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt2.Height = ScrRate * 300
        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt3.Height = ScrRate * 300
        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt4.Height = ScrRate * 300
        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt5.Height = ScrRate * 300
        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt6.Height = ScrRate * 300
        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt7.Height = ScrRate * 300
        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt8.Height = ScrRate * 300
        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt9.Height = ScrRate * 300
        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt10.Height = ScrRate * 300
        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt11.Height = ScrRate * 300
        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt12.Height = ScrRate * 300
        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt13.Height = ScrRate * 300
        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt14.Height = ScrRate * 300
        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt15.Height = ScrRate * 300
        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt16.Height = ScrRate * 300
        Txt17 = New System.Windows.Forms.TextBox
        Txt17.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt17.Height = ScrRate * 300
        Txt18 = New System.Windows.Forms.TextBox
        Txt18.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt18.Height = ScrRate * 300
        Txt19 = New System.Windows.Forms.TextBox
        Txt19.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt19.Height = ScrRate * 300
        Txt20 = New System.Windows.Forms.TextBox
        Txt20.Font = New System.Drawing.Font("細明體", FontRate * 8)
        Txt20.Height = ScrRate * 300
        ' ODQTRCD mode fills Txt0 to Txt14 from the Rs2 row and sets Txt15 and Txt16 to empty.
        ' Txt17 to Txt20 get no text in this mode.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are checked for DBNull here, and a null maps to an
                ' empty string.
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
                ' The other Rs2 columns go straight into Text, relying on implicit conversion of
                ' each field value to String.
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
            ' A GG of "0" blanks the boxes. With any GG other than "1" or "0", the boxes keep the
            ' empty text of a newly created TextBox.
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
        ' ODAM mode first normalizes the Rs5 row so the arithmetic below never meets DBNull. This
        ' runs before the GG check, so the row is changed even when GG is "0".
        If TxtR1Show = "ODAM" Then
            ' Walks every column by index from 0 to Fields.Count - 1. A null in a variable-length
            ' Unicode string column becomes "", and a null in any other column type becomes 0.
            For dq = 0 To Rs5.Fields.Count - 1 Step 1
                If IsDBNull(Rs5.Fields(dq).Value) = True Then
                    If Rs5.Fields(dq).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs5.Fields(dq).Value = ""
                    Else
                        Rs5.Fields(dq).Value = 0
                    End If
                    ' Update is called once per null field found, committing each replacement
                    ' right away. A row with no nulls gets no Update at all.
                    Rs5.Update()
                End If
            Next
            ' A NowOPerType of "PK" uses this layout. Every other value falls to the Else layout,
            ' which also shows PK1, PK2 and PKTL and puts the whole/remainder split in Txt14 and
            ' Txt9 instead of Txt6 and Txt7.
            If NowOPerType = "PK" Then
                If GG = "1" Then
                    Txt0.Text = Rs5.Fields("MEMK").Value
                    Txt1.Text = Rs5.Fields("ITMREC").Value
                    Txt2.Text = Rs5.Fields("FCTY").Value
                    Txt3.Text = Rs5.Fields("NBR").Value
                    ' The remaining quantity used throughout is QTY minus BQ01 through BQ10. For
                    ' example, QTY 100 with BQ01 20, BQ02 10 and the other eight at 0 gives 70.
                    Txt4.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    ' A non-zero BQ20 replaces the computed remaining quantity in Txt5. When BQ20
                    ' is zero, the computed value is shown.
                    If Rs5.Fields("BQ20").Value = 0 Then
                        Txt5.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    Else
                        Txt5.Text = Rs5.Fields("BQ20").Value
                    End If
                    ' A non-zero BQ19 replaces the computed split with stored values: BQ19 as the
                    ' whole count and BQ18 as the remainder. The split is derived from QNTY only
                    ' when BQ19 is 0.
                    If Rs5.Fields("BQ19").Value = 0 Then
                        ' The QNTY > 0 test keeps the division below from dividing by zero, and
                        ' requiring a positive remaining quantity keeps the count from going
                        ' negative. VB's And evaluates both sides, but neither side divides, so
                        ' evaluating both cannot fail.
                        If Rs5.Fields("QNTY").Value > 0 And (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then
                            ' Counts the whole multiples of QNTY in the remaining quantity. With
                            ' 70 remaining and QNTY 12, Int(70 / 12) gives 5.
                            Txt6.Text = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                            ' The remainder is the remaining quantity minus QNTY times the whole
                            ' count. Here 70 minus 12 times 5 gives 10.
                            Txt7.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
                        Else
                            ' If QNTY is zero or nothing remains, this layout shows blank split
                            ' boxes, whereas the Else layout shows "0".
                            Txt6.Text = ""
                            Txt7.Text = ""
                        End If
                    Else
                        Txt6.Text = Rs5.Fields("BQ19").Value
                        Txt7.Text = Rs5.Fields("BQ18").Value
                    End If
                    Txt8.Text = Rs5.Fields("QNTY").Value
                    Txt9.Text = Rs5.Fields("NW").Value
                    Txt10.Text = Rs5.Fields("GW").Value
                    Txt11.Text = Rs5.Fields("PACK").Value
                    ' Txt12 shows the full QTY and Txt13 the remaining quantity, so they differ by
                    ' the BQ01 to BQ10 total; in the example, 100 and 70.
                    Txt12.Text = Rs5.Fields("QTY").Value
                    Txt13.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                    ' Txt14 to Txt16 show the first three BQ/PK pairs joined by a slash. For
                    ' example, BQ01 20 and PK01 3 display as "20/3".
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
                ' With GG "1", the Else layout draws on the same Rs5 columns plus PK1, PK2 and
                ' PKTL but places them in different boxes. It shows only the first two BQ/PK
                ' pairs, in Txt15 and Txt16.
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
                    ' Applies the same BQ19 override and QNTY split rule as the PK layout, with
                    ' Txt14 taking the whole count and Txt9 the remainder.
                    If Rs5.Fields("BQ19").Value = 0 Then
                        If Rs5.Fields("QNTY").Value > 0 And (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then
                            Txt14.Text = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                            Txt9.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
                        Else
                            ' When QNTY is zero or nothing remains, both split boxes show "0"
                            ' rather than blank.
                            Txt14.Text = "0"
                            Txt9.Text = "0"
                        End If
                    Else
                        Txt14.Text = Rs5.Fields("BQ19").Value
                        Txt9.Text = Rs5.Fields("BQ18").Value
                    End If
                    ' As in the PK layout, Txt11 shows the full QTY and Txt13 the remaining
                    ' quantity after BQ01 to BQ10.
                    Txt10.Text = Rs5.Fields("NBR").Value
                    Txt11.Text = Rs5.Fields("QTY").Value
                    Txt12.Text = Rs5.Fields("FCTY").Value
                    Txt13.Text = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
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
        ' PKAM mode reads the Rs1 row. Unlike ODAM, its DBNull normalization runs only when GG is
        ' "1", and it is the only mode that gives Txt17 to Txt20 a value.
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                ' Same normalization as for Rs5: null Unicode string columns become "" and other
                ' null columns become 0, each followed by Update. This changes the Rs1 row before
                ' it is read below.
                For dr = 0 To Rs1.Fields.Count - 1 Step 1
                    If IsDBNull(Rs1.Fields(dr).Value) = True Then
                        If Rs1.Fields(dr).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(dr).Value = ""
                        Else
                            Rs1.Fields(dr).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("PIODNB").Value
                Txt2.Text = Rs1.Fields("RCN").Value
                Txt3.Text = Rs1.Fields("CSREC").Value
                ' PK1, PK2, NW and GW display blank rather than "0" when zero. After the
                ' normalization above, this also covers columns that were null.
                If Rs1.Fields("PK1").Value <> 0 Then
                    Txt4.Text = Rs1.Fields("PK1").Value
                Else
                    Txt4.Text = ""
                End If
                ' S2 and PKTL display blank when they hold only whitespace; otherwise the
                ' untrimmed value is shown.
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
                ' The "######" pattern has only digit placeholders, so CTN1 appears as a whole
                ' number with no grouping separators.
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
                ' A non-zero MEA is shown in Txt13 whichever way the CFTCBM comparison against
                ' ExpTableStru.FRTCAC goes. Only a MEA of zero leaves the box blank.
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
                ' Txt17 takes the first character of the CTN code, so "4M5" gives "4".
                Txt17.Text = Mid(Rs1.Fields("CTN").Value, 1, 1)
                ' Txt18 maps each listed CTN code to a fixed label using exact string comparison.
                ' A code with different case or extra spaces, or any unlisted code, leaves Txt18
                ' with its empty initial text.
                If Rs1.Fields("CTN").Value = "1O0" Then
                    Txt18.Text = "一樣一箱"
                ElseIf Rs1.Fields("CTN").Value = "2O1" Then
                    Txt18.Text = "多樣一箱(1)"
                ElseIf Rs1.Fields("CTN").Value = "2O2" Then
                    Txt18.Text = "多樣一箱(中)"
                ElseIf Rs1.Fields("CTN").Value = "2O3" Then
                    Txt18.Text = "多樣一箱(尾)"
                ElseIf Rs1.Fields("CTN").Value = "3O4" Then
                    Txt18.Text = "一樣多箱"
                ElseIf Rs1.Fields("CTN").Value = "4M5" Then
                    Txt18.Text = "多樣多箱主項(1)"
                ElseIf Rs1.Fields("CTN").Value = "4M6" Then
                    Txt18.Text = "多樣多箱主項(中)"
                ElseIf Rs1.Fields("CTN").Value = "4M7" Then
                    Txt18.Text = "多樣多箱主項(尾)"
                ElseIf Rs1.Fields("CTN").Value = "5P" Then
                    ' "5P" and "5PM" produce the same label.
                    Txt18.Text = "零件分裝主項"
                ElseIf Rs1.Fields("CTN").Value = "5PM" Then
                    Txt18.Text = "零件分裝主項"
                ElseIf Rs1.Fields("CTN").Value = "4MDES" Then
                    Txt18.Text = "多樣多箱明細"
                ElseIf Rs1.Fields("CTN").Value = "5PDES" Then
                    Txt18.Text = "零件分裝明細"
                End If
                ' Txt19 and Txt20 are always emptied in this mode; no branch gives them a value.
                Txt19.Text = ""
                Txt20.Text = ""
            End If
            ' The clearing path for PKAM covers all twenty-one boxes, including Txt17 to Txt20,
            ' which the other modes' clearing paths leave alone.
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
