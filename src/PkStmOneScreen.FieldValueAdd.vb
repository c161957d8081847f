' Fills a fixed set of text boxes with one record's values for the view named by the shared
' TxtR1Show string, reading from Rs2, Rs5 or Rs1 depending on that view. Each call first builds
' twenty-one new boxes, Txt0 through Txt20, sized by the shared FontRate and ScrRate factors. A GG
' of "1" then fills them from the current record and a GG of "0" blanks them. The ODAM and PKAM
' views first replace null fields in their recordset with an empty string or zero and call Update,
' so the later arithmetic and comparisons see no DBNull. In the ODAM view NowOPerType picks
' between two layouts, and both derive a remaining quantity as QTY minus BQ01 through BQ10 and
' split it into whole packs of QNTY plus a leftover.
Partial Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Public Sub FieldValueAdd()

        ' Each call assigns a new TextBox to every field, replacing whatever the fields held
        ' before. This method only creates and fills the boxes and adds none of them to a Controls
        ' collection, so anything that shows them must read the fields after it returns.
        Txt0 = New System.Windows.Forms.TextBox
        ' Font size is 9 points times FontRate, so a FontRate of 1.5 gives 13.5 points; height is
        ' 300 times ScrRate, and the same rule repeats for all twenty-one boxes.
        Txt0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = ScrRate * 300
        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = ScrRate * 300
        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = ScrRate * 300
        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = ScrRate * 300
        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = ScrRate * 300
        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = ScrRate * 300
        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = ScrRate * 300
        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = ScrRate * 300
        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = ScrRate * 300
        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = ScrRate * 300
        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = ScrRate * 300
        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = ScrRate * 300
        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = ScrRate * 300
        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = ScrRate * 300
        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = ScrRate * 300
        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = ScrRate * 300
        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = ScrRate * 300
        Txt17 = New System.Windows.Forms.TextBox
        Txt17.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt17.Height = ScrRate * 300
        Txt18 = New System.Windows.Forms.TextBox
        Txt18.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt18.Height = ScrRate * 300
        Txt19 = New System.Windows.Forms.TextBox
        Txt19.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt19.Height = ScrRate * 300
        Txt20 = New System.Windows.Forms.TextBox
        Txt20.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt20.Height = ScrRate * 300

        ' The ODQTRCD view reads the current row of Rs2 and uses only Txt0 to Txt16; Txt17 to
        ' Txt20 keep the default empty text of a new TextBox.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' PINUMBER and ODRNBR are the only fields tested for DBNull in this view; a null
                ' in either shows as a blank box.
                If IsDBNull(Rs2.Fields("PINUMBER").Value) = False Then
                    Txt0.Text = CType(Rs2.Fields("PINUMBER").Value, String)
                Else
                    Txt0.Text = ""
                End If
                If IsDBNull(Rs2.Fields("ODRNBR").Value) = False Then
                    Txt1.Text = CType(Rs2.Fields("ODRNBR").Value, String)
                Else
                    Txt1.Text = ""
                End If
                ' Unlike the two fields above, these go straight through CType to String without a
                ' DBNull test.
                Txt2.Text = CType(Rs2.Fields("DATE").Value, String)
                Txt3.Text = CType(Rs2.Fields("TLE").Value, String)
                Txt4.Text = CType(Rs2.Fields("COUNTRY").Value, String)
                Txt5.Text = CType(Rs2.Fields("TERMS").Value, String)
                Txt6.Text = CType(Rs2.Fields("QDLR").Value, String)
                Txt7.Text = CType(Rs2.Fields("QRAT").Value, String)
                Txt8.Text = CType(Rs2.Fields("QCAC").Value, String)
                Txt9.Text = CType(Rs2.Fields("AM").Value, String)
                Txt10.Text = CType(Rs2.Fields("PUMRK").Value, String)
                Txt11.Text = CType(Rs2.Fields("CUSTOMER").Value, String)
                Txt12.Text = CType(Rs2.Fields("ADDRESS").Value, String)
                Txt13.Text = CType(Rs2.Fields("CITY").Value, String)
                Txt14.Text = CType(Rs2.Fields("ODRDTE").Value, String)
                ' Txt15 and Txt16 have no source field in this view and are set blank.
                Txt15.Text = ""
                Txt16.Text = ""

            End If
            ' GG is compared as a string. Any value other than "1" or "0" leaves every new box at
            ' its default empty text.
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

        ' The ODAM view works on the current row of Rs5.
        If TxtR1Show = "ODAM" Then
            ' The normalization pass runs before either layout and whatever GG holds. Each DBNull
            ' field becomes "" when its ADO type is adVarWChar and 0 for any other type, so that
            ' the subtractions and comparisons below work on numbers and strings rather than
            ' DBNull.
            For LoopI As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(LoopI).Value) Then
                    If Rs5.Fields(LoopI).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs5.Fields(LoopI).Value = ""
                    Else
                        Rs5.Fields(LoopI).Value = 0
                    End If
                    ' Update is issued inside the loop, once for each null field found, and writes
                    ' the replaced value back through the recordset.
                    Rs5.Update()
                End If
            Next
            ' NowOPerType "PK" selects one box layout. Any other value selects the second layout
            ' below, which puts the same derived numbers in different boxes.
            If NowOPerType = "PK" Then
                If GG = "1" Then
                    Txt0.Text = CType(Rs5.Fields("MEMK").Value, String)
                    Txt1.Text = CType(Rs5.Fields("ITMREC").Value, String)
                    Txt2.Text = CType(Rs5.Fields("FCTY").Value, String)
                    Txt3.Text = CType(Rs5.Fields("NBR").Value, String)
                    ' This is the remaining quantity: QTY less BQ01 through BQ10. For example, QTY
                    ' 250 with BQ01 at 30 and the other nine at 0 gives 220. The expression is
                    ' repeated inline wherever it is used, so a change to which BQ fields count
                    ' must be made in every copy.
                    Txt4.Text = CType(Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value, String)

                    ' A nonzero BQ20 overrides the computed remaining quantity in Txt5; a zero
                    ' BQ20 falls back to the same value shown in Txt4.
                    If Rs5.Fields("BQ20").Value = 0 Then
                        Txt5.Text = CType(Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value, String)
                    Else
                        Txt5.Text = CType(Rs5.Fields("BQ20").Value, String)
                    End If
                    ' A nonzero BQ19 means stored counts are used as they are, with no
                    ' computation: BQ19 goes to Txt6 and BQ18 to Txt7.
                    If Rs5.Fields("BQ19").Value = 0 Then
                        ' The split is computed only when QNTY is positive, which keeps the
                        ' division below from dividing by zero, and when the remaining quantity is
                        ' positive; otherwise both boxes are blank.
                        If Rs5.Fields("QNTY").Value > 0 And Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                            ' Whole packs are Int of the remaining quantity divided by QNTY, so
                            ' 220 remaining with QNTY 60 gives Int(3.67) = 3.
                            Txt6.Text = CType(Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value), String)
                            ' The leftover units after the whole packs are the remaining quantity
                            ' minus QNTY times the whole-pack count, so 220 - 60 * 3 = 40.
                            Txt7.Text = CType(Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)), String)
                        Else
                            Txt6.Text = ""
                            Txt7.Text = ""
                        End If
                    Else
                        Txt6.Text = CType(Rs5.Fields("BQ19").Value, String)
                        Txt7.Text = CType(Rs5.Fields("BQ18").Value, String)
                    End If
                    ' From here the boxes show raw stored values, except Txt13, which repeats the
                    ' remaining quantity.
                    Txt8.Text = CType(Rs5.Fields("QNTY").Value, String)
                    Txt9.Text = CType(Rs5.Fields("NW").Value, String)
                    Txt10.Text = CType(Rs5.Fields("GW").Value, String)
                    Txt11.Text = CType(Rs5.Fields("PACK").Value, String)
                    Txt12.Text = CType(Rs5.Fields("QTY").Value, String)
                    Txt13.Text = CType(Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value, String)
                    ' Txt14 to Txt16 each show one of the first three BQ/PK pairs joined with a
                    ' slash, so a BQ01 of 30 and a PK01 of 12 show as "30/12".
                    Txt14.Text = CType(Rs5.Fields("BQ01").Value & "/" & Rs5.Fields("PK01").Value, String)
                    Txt15.Text = CType(Rs5.Fields("BQ02").Value & "/" & Rs5.Fields("PK02").Value, String)
                    Txt16.Text = CType(Rs5.Fields("BQ03").Value & "/" & Rs5.Fields("PK03").Value, String)
                End If
                ' GG "0" in the PK layout blanks Txt0 to Txt16; Txt17 to Txt20 are not touched in
                ' the ODAM view.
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
                ' The non-PK layout reads the same Rs5 row, but PK1, PK2, QNTY, the weights, PACK
                ' and PKTL fill Txt2 to Txt8. The pack split moves to Txt14 for whole packs and
                ' Txt9 for the leftover.
                If GG = "1" Then
                    Txt0.Text = CType(Rs5.Fields("MEMK").Value, String)
                    Txt1.Text = CType(Rs5.Fields("ITMREC").Value, String)
                    Txt2.Text = CType(Rs5.Fields("PK1").Value, String)
                    Txt3.Text = CType(Rs5.Fields("PK2").Value, String)
                    Txt4.Text = CType(Rs5.Fields("QNTY").Value, String)
                    Txt5.Text = CType(Rs5.Fields("NW").Value, String)
                    Txt6.Text = CType(Rs5.Fields("GW").Value, String)
                    Txt7.Text = CType(Rs5.Fields("PACK").Value, String)
                    Txt8.Text = CType(Rs5.Fields("PKTL").Value, String)
                    ' The same BQ19/BQ18 override and the same positivity guard apply as in the PK
                    ' layout.
                    If Rs5.Fields("BQ19").Value = 0 Then
                        If Rs5.Fields("QNTY").Value > 0 And Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                            ' With the earlier example of 220 remaining and QNTY 60, Txt14 gets 3
                            ' and Txt9 gets 40.
                            Txt14.Text = CType(Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value), String)
                            Txt9.Text = CType(Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)), String)
                        Else
                            ' Where the PK layout blanks these boxes, this layout shows "0" when
                            ' QNTY or the remaining quantity is not positive.
                            Txt14.Text = "0"
                            Txt9.Text = "0"
                        End If
                    Else
                        Txt14.Text = CType(Rs5.Fields("BQ19").Value, String)
                        Txt9.Text = CType(Rs5.Fields("BQ18").Value, String)
                    End If
                    ' NBR and FCTY sit in different boxes here than in the PK layout: Txt10 and
                    ' Txt12 instead of Txt3 and Txt2.
                    Txt10.Text = CType(Rs5.Fields("NBR").Value, String)
                    Txt11.Text = CType(Rs5.Fields("QTY").Value, String)
                    Txt12.Text = CType(Rs5.Fields("FCTY").Value, String)
                    ' Txt13 again holds the remaining quantity, QTY less BQ01 to BQ10.
                    Txt13.Text = CType(Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value, String)
                    ' Only the first two BQ/PK pairs are shown in this layout, as slash-joined
                    ' text in Txt15 and Txt16.
                    Txt15.Text = CType(Rs5.Fields("BQ01").Value & "/" & Rs5.Fields("PK01").Value, String)
                    Txt16.Text = CType(Rs5.Fields("BQ02").Value & "/" & Rs5.Fields("PK02").Value, String)
                End If
                ' GG "0" blanks Txt0 to Txt16 for this layout too.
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

        ' The PKAM view reads the current row of Rs1 and is the only view that fills Txt17 to
        ' Txt20.
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then


                ' This is the same null normalization as for Rs5, but here it runs only when GG is
                ' "1", so a GG of "0" leaves Rs1 untouched.
                For LoopI As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(LoopI).Value) Then
                        If Rs1.Fields(LoopI).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(LoopI).Value = ""
                        Else
                            Rs1.Fields(LoopI).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next


                ' ITMREC and PIODNB are shown as they are, with no zero or blank test.
                Txt0.Text = CType(Rs1.Fields("ITMREC").Value, String)
                Txt1.Text = CType(Rs1.Fields("PIODNB").Value, String)

                ' CaseType "RT" shows CSREC in Txt2, and any other CaseType shows RCN. In both
                ' cases a zero shows as a blank box rather than "0", and because nulls were
                ' replaced with 0 above, a null also ends up blank.
                If CaseType = "RT" Then
                    If Rs1.Fields("CSREC").Value <> 0 Then
                        Txt2.Text = CType(Rs1.Fields("CSREC").Value, String)
                    Else
                        Txt2.Text = ""
                    End If
                Else
                    If Rs1.Fields("RCN").Value <> 0 Then
                        Txt2.Text = CType(Rs1.Fields("RCN").Value, String)
                    Else
                        Txt2.Text = ""
                    End If
                End If
                ' The same rule applies to the numeric fields below: zero, which after
                ' normalization also covers null, shows blank.
                If Rs1.Fields("PK1").Value <> 0 Then
                    Txt3.Text = CType(Rs1.Fields("PK1").Value, String)
                Else
                    Txt3.Text = ""
                End If
                ' Text fields are trimmed only for the test. A value of only spaces shows blank,
                ' while a non-blank value is shown untrimmed.
                If Trim(Rs1.Fields("S2").Value) <> "" Then
                    Txt4.Text = CType(Rs1.Fields("S2").Value, String)
                Else
                    Txt4.Text = ""
                End If
                If Rs1.Fields("PK2").Value <> 0 Then
                    Txt5.Text = CType(Rs1.Fields("PK2").Value, String)
                Else
                    Txt5.Text = ""
                End If
                If Trim(Rs1.Fields("PKTL").Value) <> "" Then
                    Txt6.Text = CType(Rs1.Fields("PKTL").Value, String)
                Else
                    Txt6.Text = ""
                End If
                ' Format with "######" renders CTN1 as whole digits, so 12.6 shows as "13" and 0
                ' shows as an empty string.
                Txt7.Text = Format(Rs1.Fields("CTN1").Value, "######")
                Txt8.Text = CType(Rs1.Fields("A1").Value, String)
                Txt9.Text = CType(Rs1.Fields("SQ").Value, String)

                ' Net and gross weight follow the zero-shows-blank rule, going to Txt10 and Txt11.
                If Rs1.Fields("NW").Value <> 0 Then
                    Txt10.Text = CType(Rs1.Fields("NW").Value, String)
                Else
                    Txt10.Text = ""
                End If
                If Rs1.Fields("GW").Value <> 0 Then
                    Txt11.Text = CType(Rs1.Fields("GW").Value, String)
                Else
                    Txt11.Text = ""
                End If
                ' A nonzero MEA is shown in Txt12 and a zero MEA shows blank.
                If Rs1.Fields("MEA").Value <> 0 Then
                    If Rs1.Fields("CFTCBM").Value <> FRTCAC Then
                        If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                            Txt12.Text = CType(Rs1.Fields("MEA").Value, String)
                        Else
                            Txt12.Text = CType(Rs1.Fields("MEA").Value, String)
                        End If
                    Else
                        Txt12.Text = CType(Rs1.Fields("MEA").Value, String)
                    End If
                Else
                    Txt12.Text = ""
                End If

                ' NBR, DESP1 and FCTY go through CType without any test.
                Txt13.Text = CType(Rs1.Fields("NBR").Value, String)
                Txt14.Text = CType(Rs1.Fields("DESP1").Value, String)
                Txt15.Text = CType(Rs1.Fields("FCTY").Value, String)
                ' Txt16 takes only the first character of CTN, so "4M5" shows as "4" and "5PDES"
                ' as "5".
                Txt16.Text = Mid(CType(Rs1.Fields("CTN").Value, String), 1, 1)
                ' CTN is compared against twelve fixed codes, each mapped to a fixed label in
                ' Txt17. A CTN that matches none of them, including an empty one, leaves Txt17 at
                ' its default empty text.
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
                                                ' 5P and 5PM map to the same label.
                                                If Rs1.Fields("CTN").Value = "5P" Then
                                                    Txt17.Text = "零件分裝主項"
                                                Else
                                                    If Rs1.Fields("CTN").Value = "5PM" Then
                                                        Txt17.Text = "零件分裝主項"
                                                    Else
                                                        If Rs1.Fields("CTN").Value = "4MDES" Then
                                                            Txt17.Text = "多樣多箱明細"
                                                        Else
                                                            If Rs1.Fields("CTN").Value = "5PDES" Then
                                                                Txt17.Text = "零件分裝明細"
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
                ' Txt18 to Txt20 have no source field and are always blank in this view.
                Txt18.Text = ""
                Txt19.Text = ""
                Txt20.Text = ""
            End If
            ' GG "0" blanks all twenty-one boxes, Txt0 through Txt20, and is the only branch that
            ' clears Txt17 to Txt20 explicitly.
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
