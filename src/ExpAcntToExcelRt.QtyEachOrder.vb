' Totals the quantity and price-times-quantity amount of packing rows from Rs4 into per-unit
' counters shared across calls, shows them in the Text2 and Text3 arrays, and builds one summary
' line in Text2(14). QtyEachOrder is meant to run once per row of an order, and
' PutQtyIntoEachOrder once afterwards to save the summary into Rs6 and zero every counter. The
' counters therefore carry one order's running totals between the two methods.
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Public Sub QtyEachOrder()
        ' Units are matched exactly after trimming, so any other spelling or case falls through to
        ' the pieces bucket.
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            QtySet = QtySet + Rs4.Fields("PSHQTY").Value
            ' The unit price is first formatted to three decimals and then multiplied, for example
            ' 2.5 becomes "2.500" and times 4 gives 10.
            AmtSet = AmtSet + (Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "UNIT" Or Trim(Rs4.Fields("UNIT").Value) = "UNITS" Then
            QtyUnit = QtyUnit + Rs4.Fields("PSHQTY").Value
            AmtUnit = AmtUnit + (Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "KIT" Or Trim(Rs4.Fields("UNIT").Value) = "KITS" Then
            QtyKit = QtyKit + Rs4.Fields("PSHQTY").Value
            AmtKit = AmtKit + (Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs4.Fields("UNIT").Value) = "DZNS" Or Trim(Rs4.Fields("UNIT").Value) = "DZN" Then
            QtyDozen = QtyDozen + Rs4.Fields("PSHQTY").Value
            AmtDozen = AmtDozen + (Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or Trim(Rs4.Fields("UNIT").Value) = "GRS" Or Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
            QtyGross = QtyGross + Rs4.Fields("PSHQTY").Value
            AmtGross = AmtGross + (Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "BAG" Or Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
            QtyBag = QtyBag + Rs4.Fields("PSHQTY").Value
            AmtBag = AmtBag + (Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value)
        Else
            QtyPc = QtyPc + Rs4.Fields("PSHQTY").Value
            AmtPc = AmtPc + (Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value)
        End If

        ' The boxes show running totals, so they are rewritten after every row and blanked when a
        ' total is not positive.
        If QtyPc > 0 Then
            Text2(0).Text = QtyPc & "PCS, "
            Text3(0).Text = AmtPc
        Else
            Text2(0).Text = ""
            Text3(0).Text = ""
        End If
        If QtySet > 0 Then
            Text2(1).Text = QtySet & "SETS, "
            Text3(1).Text = AmtSet
        Else
            Text2(1).Text = ""
            Text3(1).Text = ""
        End If
        If QtyUnit > 0 Then
            Text2(2).Text = QtyUnit & "UNITS, "
            Text3(2).Text = AmtUnit
        Else
            Text2(2).Text = ""
            Text3(2).Text = ""
        End If
        If QtyKit > 0 Then
            Text2(3).Text = QtyKit & "KITS, "
            Text3(3).Text = AmtKit
        Else
            Text2(3).Text = ""
            Text3(3).Text = ""
        End If
        If QtyDozen > 0 Then
            Text2(4).Text = QtyDozen & "DOZENS, "
            Text3(4).Text = AmtDozen
        Else
            Text2(4).Text = ""
            Text3(4).Text = ""
        End If
        If QtyPair > 0 Then
            Text2(5).Text = QtyPair & "PAIRS, "
            Text3(5).Text = AmtPair
        Else
            Text2(5).Text = ""
            Text3(5).Text = ""
        End If
        If QtyBag > 0 Then
            Text2(6).Text = QtyBag & "BAGS, "
            Text3(6).Text = AmtBag
        Else
            Text2(6).Text = ""
            Text3(6).Text = ""
        End If
        ' Trim drops the trailing space after each comma. Gross has no box of its own and is read
        ' from its counter, between dozens and pairs.
        Text2(14).Text = Trim(Text2(0).Text) & Trim(Text2(1).Text) & Trim(Text2(2).Text) & Trim(Text2(3).Text) & Trim(Text2(4).Text) & If(QtyGross > 0, QtyGross & "GROSS,", "") & Trim(Text2(5).Text) & Trim(Text2(6).Text)
    End Sub
    Public Sub PutQtyIntoEachOrder()
        ' A summary of 100 characters puts characters 1–75 in RMK01 and 76–100 in RMK02; anything
        ' past 150 is not saved.
        Rs6.Fields("RMK01").Value = Mid(Trim(Text2(14).Text), 1, 75)
        Rs6.Fields("RMK02").Value = Mid(Trim(Text2(14).Text), 76, 75)
        Rs6.Update()

        ' Zeroing after the update lets the next order start its totals from nothing.
        QtyPc = 0 : QtySet = 0 : QtyUnit = 0 : QtyKit = 0 : QtyDozen = 0
        QtyGross = 0 : QtyPair = 0 : QtyBag = 0
        AmtPc = 0 : AmtSet = 0 : AmtUnit = 0 : AmtKit = 0 : AmtDozen = 0
        AmtGross = 0 : AmtPair = 0 : AmtBag = 0

    End Sub
End Class
