' Builds a fresh set of text boxes, Txt0 to Txt20, and fills them from the current row of one of
' three recordsets, chosen by TxtR1Show: Rs2 for "ODQTRCD", Rs5 for "ODAM" and Rs1 for "PKAM". GG
' decides what goes in: "1" copies or derives values from the row, and "0" sets the boxes that
' section uses to empty. Before calling FieldValueAdd, callers must place the chosen recordset on
' the wanted row and set TxtR1Show, GG, FontRate and ScrRate, plus CaseType for "PKAM". For "ODAM"
' and "PKAM", null fields in the current row are first overwritten and saved through the
' recordset, so a call changes data as well as the form.
Partial Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call assigns new TextBox objects to Txt0 to Txt20 before filling them, so no text
    ''' carries over from an earlier call, and a box that no branch below writes to ends up empty.
    ''' Font size and height scale linearly: a FontRate of 1 gives a 9-point font, and a ScrRate of
    ''' 1 gives a height of 300.
    ''' </summary>
    Public Sub FieldValueAdd()
        Txt0 = New System.Windows.Forms.TextBox
        Txt0.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt0.Height = ScrRate * 300
        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt1.Height = ScrRate * 300
        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt2.Height = ScrRate * 300
        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt3.Height = ScrRate * 300
        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt4.Height = ScrRate * 300
        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt5.Height = ScrRate * 300
        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt6.Height = ScrRate * 300
        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt7.Height = ScrRate * 300
        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt8.Height = ScrRate * 300
        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt9.Height = ScrRate * 300
        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt10.Height = ScrRate * 300
        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt11.Height = ScrRate * 300
        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt12.Height = ScrRate * 300
        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt13.Height = ScrRate * 300
        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt14.Height = ScrRate * 300
        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt15.Height = ScrRate * 300
        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt16.Height = ScrRate * 300
        Txt17 = New System.Windows.Forms.TextBox
        Txt17.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt17.Height = ScrRate * 300
        Txt18 = New System.Windows.Forms.TextBox
        Txt18.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt18.Height = ScrRate * 300
        Txt19 = New System.Windows.Forms.TextBox
        Txt19.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt19.Height = ScrRate * 300
        Txt20 = New System.Windows.Forms.TextBox
        Txt20.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt20.Height = ScrRate * 300
        '
        '品名主檔:ODQTRCD
        '
        If TxtR1Show = "ODQTRCD" Then
            ' Only the GG values "1" and "0" are handled, and any other value leaves the new boxes
            ' empty. In this section Rs2 is only read, never updated.
            If GG = "1" Then
                If Not IsDBNull(Rs2!PINUMBER.Value) Then
                    Txt0.Text = Rs2!PINUMBER.Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2!ODRNBR.Value) Then
                    Txt1.Text = Rs2!ODRNBR.Value
                Else
                    Txt1.Text = ""
                End If
                ' Fields from here on also show a null as blank, like PINUMBER and
                ' ODRNBR above.
                Txt2.Text = If(IsDBNull(Rs2![DATE].Value), "", Rs2![DATE].Value)
                Txt3.Text = If(IsDBNull(Rs2!TLE.Value), "", Rs2!TLE.Value)
                Txt4.Text = If(IsDBNull(Rs2!COUNTRY.Value), "", Rs2!COUNTRY.Value)
                Txt5.Text = If(IsDBNull(Rs2!TERMS.Value), "", Rs2!TERMS.Value)
                Txt6.Text = If(IsDBNull(Rs2!QDLR.Value), "", Rs2!QDLR.Value)
                Txt7.Text = If(IsDBNull(Rs2!QRAT.Value), "", Rs2!QRAT.Value)
                Txt8.Text = If(IsDBNull(Rs2!QCAC.Value), "", Rs2!QCAC.Value)
                Txt9.Text = If(IsDBNull(Rs2!AM.Value), "", Rs2!AM.Value)
                Txt10.Text = If(IsDBNull(Rs2!PUMRK.Value), "", Rs2!PUMRK.Value)
                Txt11.Text = If(IsDBNull(Rs2!CUSTOMER.Value), "", Rs2!CUSTOMER.Value)
                Txt12.Text = If(IsDBNull(Rs2!ADDRESS.Value), "", Rs2!ADDRESS.Value)
                Txt13.Text = If(IsDBNull(Rs2!CITY.Value), "", Rs2!CITY.Value)
                Txt14.Text = If(IsDBNull(Rs2!ODRDTE.Value), "", Rs2!ODRDTE.Value)
                ' Txt15 and Txt16 get no ODQTRCD field and are shown blank, while Txt17 to Txt20
                ' are not touched in this section.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' The clear case covers Txt0 to Txt16, the same range the fill case writes.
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
        '
        '品名明細明細:ODAM
        '
        If TxtR1Show = "ODAM" Then
            ' Every null field in the current Rs5 row is replaced, then Update is called, so the
            ' row itself changes through the recordset. This runs before the GG check, so it
            ' happens even when GG is "0". The arithmetic and zero tests below rely on every field
            ' holding a value rather than DBNull.
            For x As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(x).Value) Then
                    ' Only adVarWChar counts as text here, so a null in a field of any other type,
                    ' including other string types, becomes 0.
                    If Rs5.Fields(x).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs5.Fields(x).Value = ""
                    Else
                        Rs5.Fields(x).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next
            If GG = "1" Then
                Txt0.Text = Rs5!MEMK.Value
                Txt1.Text = Rs5!ITMREC.Value
                Txt2.Text = Rs5!FCTY.Value
                Txt3.Text = Rs5!NBR.Value
                ' The remaining quantity is QTY minus the ten fields BQ01 to BQ10. For example,
                ' QTY 100 with BQ01 to BQ10 summing to 30 gives 70. The same expression is
                ' repeated in the lines below, so a change to which fields are subtracted must be
                ' made in every copy.
                Txt4.Text = Rs5!QTY.Value - Rs5!BQ01.Value - Rs5!BQ02.Value - _
                            Rs5!BQ03.Value - Rs5!BQ04.Value - Rs5!BQ05.Value - _
                            Rs5!BQ06.Value - Rs5!BQ07.Value - Rs5!BQ08.Value - _
                            Rs5!BQ09.Value - Rs5!BQ10.Value
                ' A nonzero BQ20 overrides the computed remainder in Txt5. Only when BQ20 is 0
                ' does Txt5 repeat the value in Txt4.
                If Rs5!BQ20.Value = 0 Then
                    Txt5.Text = Rs5!QTY.Value - Rs5!BQ01.Value - Rs5!BQ02.Value - _
                            Rs5!BQ03.Value - Rs5!BQ04.Value - Rs5!BQ05.Value - _
                            Rs5!BQ06.Value - Rs5!BQ07.Value - Rs5!BQ08.Value - _
                            Rs5!BQ09.Value - Rs5!BQ10.Value
                Else
                    Txt5.Text = Rs5!BQ20.Value
                End If
                ' A nonzero BQ19 makes Txt6 and Txt7 show the stored BQ19 and BQ18. When BQ19 is
                ' 0, both boxes are derived from the remainder and QNTY, but only if both are
                ' positive, which keeps the division below away from zero. Otherwise both boxes
                ' are blank.
                If Rs5!BQ19.Value = 0 Then
                    If Rs5!QNTY.Value > 0 And _
                    Rs5!QTY.Value - Rs5!BQ01.Value - Rs5!BQ02.Value - _
                            Rs5!BQ03.Value - Rs5!BQ04.Value - Rs5!BQ05.Value - _
                            Rs5!BQ06.Value - Rs5!BQ07.Value - Rs5!BQ08.Value - _
                            Rs5!BQ09.Value - Rs5!BQ10.Value > 0 Then
                        ' Txt6 is the number of whole QNTY units in the remainder, with Int
                        ' rounding the quotient down. For a remainder of 70 and QNTY of 12 it is
                        ' Int(5.83) = 5.
                        Txt6.Text = Int((Rs5!QTY.Value - Rs5!BQ01.Value - Rs5!BQ02.Value - _
                            Rs5!BQ03.Value - Rs5!BQ04.Value - Rs5!BQ05.Value - _
                            Rs5!BQ06.Value - Rs5!BQ07.Value - Rs5!BQ08.Value - _
                            Rs5!BQ09.Value - Rs5!BQ10.Value) / _
                            Rs5!QNTY.Value)
                        ' Txt7 is what is left after those whole units: 70 - 12 * 5 = 10. For
                        ' positive whole inputs this always lies between 0 and QNTY - 1.
                        Txt7.Text = Rs5!QTY.Value - Rs5!BQ01.Value - Rs5!BQ02.Value - _
                            Rs5!BQ03.Value - Rs5!BQ04.Value - Rs5!BQ05.Value - _
                            Rs5!BQ06.Value - Rs5!BQ07.Value - Rs5!BQ08.Value - _
                            Rs5!BQ09.Value - Rs5!BQ10.Value - _
                            Rs5!QNTY.Value * Int((Rs5!QTY.Value - Rs5!BQ01.Value - Rs5!BQ02.Value - _
                            Rs5!BQ03.Value - Rs5!BQ04.Value - Rs5!BQ05.Value - _
                            Rs5!BQ06.Value - Rs5!BQ07.Value - Rs5!BQ08.Value - _
                            Rs5!BQ09.Value - Rs5!BQ10.Value) / _
                            Rs5!QNTY.Value)
                    Else
                        Txt6.Text = ""
                        Txt7.Text = ""
                    End If
                Else
                    Txt6.Text = Rs5!BQ19.Value
                    Txt7.Text = Rs5!BQ18.Value
                End If
                Txt8.Text = Rs5!QNTY.Value
                Txt9.Text = Rs5!NW.Value
                Txt10.Text = Rs5!GW.Value
                Txt11.Text = Rs5!PACK.Value
                Txt12.Text = Rs5!QTY.Value
                ' Txt13 is the total of BQ01 to BQ10, so Txt12 minus Txt13 equals the remainder in
                ' Txt4, e.g. 100 - 30 = 70.
                Txt13.Text = Rs5!BQ01.Value + Rs5!BQ02.Value + Rs5!BQ03.Value + Rs5!BQ04.Value + Rs5!BQ05.Value + _
                                Rs5!BQ06.Value + Rs5!BQ07.Value + Rs5!BQ08.Value + Rs5!BQ09.Value + Rs5!BQ10.Value
                ' Txt14 to Txt16 each join one of the first three BQ fields to its PK field with a
                ' slash, e.g. BQ01 of 5 and PK01 of 2 give "5/2". BQ04 to BQ10 are not shown one
                ' by one.
                Txt14.Text = Rs5!BQ01.Value & "/" & Rs5!PK01.Value
                Txt15.Text = Rs5!BQ02.Value & "/" & Rs5!PK02.Value
                Txt16.Text = Rs5!BQ03.Value & "/" & Rs5!PK03.Value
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
        '
        '裝箱單-外購及轉廠
        '
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                ' Unlike the ODAM section, the null replacement for Rs1 runs only when GG is "1",
                ' so the clear case never changes the row.
                For x As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(x).Value) Then
                        If Rs1.Fields(x).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(x).Value = ""
                        Else
                            Rs1.Fields(x).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next
                Txt0.Text = Rs1!ITMREC.Value
                Txt1.Text = Rs1!PIODNB.Value
                ' Txt2 takes CSREC when CaseType is "RT" and RCN for any other CaseType. In both
                ' cases a value of 0 is shown as blank rather than "0".
                If CaseType = "RT" Then
                    If Rs1!CSREC.Value <> 0 Then
                        Txt2.Text = Rs1!CSREC.Value
                    Else
                        Txt2.Text = ""
                    End If
                Else
                    If Rs1!RCN.Value <> 0 Then
                        Txt2.Text = Rs1!RCN.Value
                    Else
                        Txt2.Text = ""
                    End If
                End If
                ' The numeric fields PK1, PK2, NW and GW follow the same rule of showing 0 as
                ' blank, while the text fields S2 and PKTL are shown blank when they hold only
                ' spaces.
                If Rs1!PK1.Value <> 0 Then
                    Txt3.Text = Rs1!PK1.Value
                Else
                    Txt3.Text = ""
                End If
                If Not Trim(Rs1!S2.Value) = "" Then
                    Txt4.Text = Rs1!S2.Value
                Else
                    Txt4.Text = ""
                End If
                If Rs1!PK2.Value <> 0 Then
                    Txt5.Text = Rs1!PK2.Value
                Else
                    Txt5.Text = ""
                End If
                If Not Trim(Rs1!PKTL.Value) = "" Then
                    Txt6.Text = Rs1!PKTL.Value
                Else
                    Txt6.Text = ""
                End If
                ' The all-placeholder format rounds CTN1 to a whole number and turns 0 into an
                ' empty string, e.g. 12.6 becomes "13".
                Txt7.Text = Format(Rs1!CTN1.Value, "######")
                ' A1 and SQ are shown as stored, so a 0 appears as "0" here, unlike the fields
                ' around them.
                Txt8.Text = Rs1!A1.Value
                Txt9.Text = Rs1!SQ.Value
                If Rs1!NW.Value <> 0 Then
                    Txt10.Text = Rs1!NW.Value
                Else
                    Txt10.Text = ""
                End If
                If Rs1!GW.Value <> 0 Then
                    Txt11.Text = Rs1!GW.Value
                Else
                    Txt11.Text = ""
                End If
                ' Txt12 shows MEA whenever MEA is nonzero, whatever the CFTCBM tests find, and is
                ' blank when MEA is 0.
                If Rs1!MEA.Value <> 0 Then
                    If Rs1!CFTCBM.Value <> FRTCAC Then
                        If Not Trim(Rs1!CFTCBM.Value) = "" Then
                            Txt12.Text = Rs1!MEA.Value
                        Else
                            Txt12.Text = Rs1!MEA.Value
                        End If
                    Else
                        Txt12.Text = Rs1!MEA.Value
                    End If
                Else
                    Txt12.Text = ""
                End If
                '20200718
                Txt13.Text = Rs1!NBR.Value
                Txt14.Text = Rs1!DESP1.Value
                Txt15.Text = Rs1!FCTY.Value

                '20200718
                Txt16.Text = Mid(Rs1!CTN.Value, 1, 1)
                ' Txt16 holds only the first character of CTN, while Txt17 maps the whole CTN code
                ' to a label, with "5P" and "5PM" sharing one label. A CTN value that matches none
                ' of the listed codes leaves Txt17 empty, because the box was created new at the
                ' top of this method.
                If Rs1!CTN.Value = "1O0" Then
                    Txt17.Text = "一樣一箱"
                ElseIf Rs1!CTN.Value = "2O1" Then
                    Txt17.Text = "多樣一箱(1)"
                ElseIf Rs1!CTN.Value = "2O2" Then
                    Txt17.Text = "多樣一箱(中)"
                ElseIf Rs1!CTN.Value = "2O3" Then
                    Txt17.Text = "多樣一箱(尾)"
                ElseIf Rs1!CTN.Value = "3O4" Then
                    Txt17.Text = "一樣多箱"
                ElseIf Rs1!CTN.Value = "4M5" Then
                    Txt17.Text = "多樣多箱主項(1)"
                ElseIf Rs1!CTN.Value = "4M6" Then
                    Txt17.Text = "多樣多箱主項(中)"
                ElseIf Rs1!CTN.Value = "4M7" Then
                    Txt17.Text = "多樣多箱主項(尾)"
                ElseIf Rs1!CTN.Value = "5P" Then
                    Txt17.Text = "零件分裝主項"
                ElseIf Rs1!CTN.Value = "5PM" Then
                    Txt17.Text = "零件分裝主項"
                ElseIf Rs1!CTN.Value = "4MDES" Then
                    Txt17.Text = "多樣多箱明細"
                ElseIf Rs1!CTN.Value = "5PDES" Then
                    Txt17.Text = "零件分裝明細"
                Else
                End If

                ' Txt18 to Txt20 are blank in both GG cases, and Txt17 is written only in this
                ' section.
                Txt18.Text = ""
                Txt19.Text = ""
                Txt20.Text = ""
            End If
            ' Clearing here covers all of Txt0 to Txt20, the full range this section can fill.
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
