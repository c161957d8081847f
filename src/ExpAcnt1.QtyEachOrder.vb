' Keeps running quantity and value totals per unit category from the current Rs4 row, shows them
' on the form, and stores a joined quantity summary into Rs6. QtyEachOrder is called for each row
' to be counted. The totals live in form-level fields and keep growing across calls.
' PutQtyIntoEachOrder then writes the summary held in Text214 into the current Rs6 row and zeroes
' the totals, so the next group of rows starts fresh. Calling it before QtyEachOrder writes
' whatever Text214 last held.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    Public Sub QtyEachOrder()

        ' The unit field is trimmed and compared against the listed spellings. Any unit matching
        ' none of them, such as "BOX", is counted as pieces in the final Else.
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            QtySet = QtySet + Rs4.Fields("PSHQTY").Value
            ' The unit price is rounded to three decimals before multiplying. For example, UP
            ' 1.23456 with PSHQTY 10 adds 1.235 × 10 = 12.35.
            AmtSet = AmtSet + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        Else : If Trim(Rs4.Fields("UNIT").Value) = "UNIT" Or Trim(Rs4.Fields("UNIT").Value) = "UNITS" Then
                QtyUnit = QtyUnit + Rs4.Fields("PSHQTY").Value
                AmtUnit = AmtUnit + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
            Else : If Trim(Rs4.Fields("UNIT").Value) = "KIT" Or Trim(Rs4.Fields("UNIT").Value) = "KITS" Then
                    QtyKit = QtyKit + Rs4.Fields("PSHQTY").Value
                    AmtKit = AmtKit + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                Else : If Trim(Rs4.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs4.Fields("UNIT").Value) = "DZNS" Or Trim(Rs4.Fields("UNIT").Value) = "DZN" Then
                        QtyDozen = QtyDozen + Rs4.Fields("PSHQTY").Value
                        AmtDozen = AmtDozen + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value

                    Else : If Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or Trim(Rs4.Fields("UNIT").Value) = "GRS" Or Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
                            QtyGross = QtyGross + Rs4.Fields("PSHQTY").Value
                            AmtGross = AmtGross + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                        Else : If Trim(Rs4.Fields("UNIT").Value) = "BAG" Or Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
                                QtyBag = QtyBag + Rs4.Fields("PSHQTY").Value
                                AmtBag = AmtBag + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                            Else
                                QtyPc = QtyPc + Rs4.Fields("PSHQTY").Value
                                AmtPc = AmtPc + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                            End If
                        End If
                    End If
                End If
            End If

        End If

        ' Each category's boxes are filled only when its total is above zero and are blanked
        ' otherwise, so a category with nothing counted drops out of the summary.
        If QtyPc > 0 Then
            Text20.Text = QtyPc & "PCS, "
            Text30.Text = AmtPc
        Else
            Text20.Text = ""
            Text30.Text = ""
        End If

        If QtySet > 0 Then
            Text21.Text = QtySet & "SETS, "
            Text31.Text = AmtSet
        Else
            Text21.Text = ""
            Text31.Text = ""
        End If

        If QtyUnit > 0 Then
            Text22.Text = QtyUnit & "UNITS, "
            Text32.Text = AmtUnit
        Else
            Text22.Text = ""
            Text32.Text = ""
        End If

        If QtyKit > 0 Then
            Text23.Text = QtyKit & "KITS, "
            Text33.Text = AmtKit
        Else
            Text23.Text = ""
            Text33.Text = ""
        End If

        If QtyDozen > 0 Then
            Text24.Text = QtyDozen & "DOZENS, "
            Text34.Text = AmtDozen
        Else
            Text24.Text = ""
            Text34.Text = ""
        End If


        If QtyGross > 0 Then
            Text25.Text = QtyGross & "GROSS, "
            Text35.Text = AmtGross
        Else
            Text25.Text = ""
            Text35.Text = ""
        End If


        If QtyBag > 0 Then
            Text26.Text = QtyBag & "BAGS, "
            Text36.Text = AmtBag
        Else
            Text26.Text = ""
            Text36.Text = ""
        End If

        ' Trim removes only the space after each comma. So 5 pieces and 2 sets give "5PCS,2SETS,",
        ' keeping the trailing comma.
        Text214.Text = Trim(Text20.Text) & Trim(Text21.Text) & Trim(Text22.Text) & Trim(Text23.Text) & _
                       Trim(Text24.Text) & Trim(Text25.Text) & Trim(Text26.Text)
    End Sub

    Public Sub PutQtyIntoEachOrder()
        ' The summary is split into two 75-character parts. Anything past 150 characters is lost,
        ' and RMK02 gets an empty string when the text is 75 characters or shorter.
        Rs6.Fields("RMK01").Value = Mid(Trim(Text214.Text), 1, 75)
        Rs6.Fields("RMK02").Value = Mid(Trim(Text214.Text), 76, 75)
        ' Update commits the row Rs6 currently points at, so Rs6 must be positioned on the target
        ' record before this call.
        Rs6.Update()
        QtyPc = 0 : QtySet = 0 : QtyUnit = 0 : QtyKit = 0 : QtyDozen = 0 : QtyGross = 0 : QtyPair = 0 : QtyBag = 0
        AmtPc = 0 : AmtSet = 0 : AmtUnit = 0 : AmtKit = 0 : AmtDozen = 0 : AmtGross = 0 : AmtPair = 0 : AmtBag = 0
    End Sub
End Class
