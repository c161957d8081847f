' Adds the current Rs4 row's quantity and amount into running totals kept per unit kind, shows
' those totals in text boxes, and joins them into one summary line in Text2(14).
' PutQtyIntoEachOrder saves that summary into the current Rs6 row and clears every total.
' QtyEachOrder is called once per row of an order and PutQtyIntoEachOrder once after the order's
' rows, because the totals keep adding up until they are cleared.
Imports ADODB

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    Sub QtyEachOrder()
        ' Each unit is compared after trimming, against a fixed list of spellings.
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            QtySet = QtySet + Rs4.Fields("PSHQTY").Value
            ' Format rounds the unit price to three decimals before it is multiplied, so a price
            ' of 1.23456 for 10 units adds 1.235 × 10 = 12.35.
            AmtSet = AmtSet + (CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "UNIT" Or Trim(Rs4.Fields("UNIT").Value) = "UNITS" Then
            QtyUnit = QtyUnit + Rs4.Fields("PSHQTY").Value
            AmtUnit = AmtUnit + (CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "KIT" Or Trim(Rs4.Fields("UNIT").Value) = "KITS" Then
            QtyKit = QtyKit + Rs4.Fields("PSHQTY").Value
            AmtKit = AmtKit + (CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs4.Fields("UNIT").Value) = "DZNS" Or Trim(Rs4.Fields("UNIT").Value) = "DZN" Then
            QtyDozen = QtyDozen + Rs4.Fields("PSHQTY").Value
            AmtDozen = AmtDozen + (CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or Trim(Rs4.Fields("UNIT").Value) = "GRS" Or Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
            QtyGross = QtyGross + Rs4.Fields("PSHQTY").Value
            AmtGross = AmtGross + (CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "BAG" Or Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
            QtyBag = QtyBag + Rs4.Fields("PSHQTY").Value
            AmtBag = AmtBag + (CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
        Else
            QtyPc = QtyPc + Rs4.Fields("PSHQTY").Value
            AmtPc = AmtPc + (CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
        End If

        ' Every call rewrites each box from the running totals, so the boxes show totals so far. A
        ' zero total blanks both of its boxes, which also leaves that unit out of the summary.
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
        ' Trim drops each part's trailing space, so 100 pieces and 20 sets give "100PCS,20SETS,".
        ' A gross total above zero, which has no box of its own, is added to the summary directly.
        Text2(14).Text = Trim(Text2(0).Text) & Trim(Text2(1).Text) & Trim(Text2(2).Text) & Trim(Text2(3).Text) & Trim(Text2(4).Text) & If(QtyGross > 0, QtyGross & "GROSS,", "") & Trim(Text2(5).Text) & Trim(Text2(6).Text)
    End Sub
    ''' <summary>
    ''' The summary is split into characters 1–75 for RMK01 and 76–150 for RMK02. A 90-character
    ''' summary gives 75 and 15 characters, a short one leaves RMK02 empty, and anything past 150 is
    ''' not stored.
    ''' </summary>
    Sub PutQtyIntoEachOrder()
        Rs6.Fields("RMK01").Value = Mid(Trim(Text2(14).Text), 1, 75)
        Rs6.Fields("RMK02").Value = Mid(Trim(Text2(14).Text), 76, 75)
        ' Update writes both remark fields back to the current Rs6 row.
        Rs6.Update()
        ' Totals are cleared only after the summary is saved, so the next order's QtyEachOrder
        ' calls start again from zero.
        QtyPc = 0
        QtySet = 0
        QtyUnit = 0
        QtyKit = 0
        QtyDozen = 0
        QtyGross = 0
        QtyPair = 0
        QtyBag = 0
        AmtPc = 0
        AmtSet = 0
        AmtUnit = 0
        AmtKit = 0
        AmtDozen = 0
        AmtGross = 0
        AmtPair = 0
        AmtBag = 0
    End Sub
End Class
