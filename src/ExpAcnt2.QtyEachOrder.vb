' Accumulates quantity and amount totals per unit of measure from the current Rs4 row, and stores
' a combined quantity summary in the Rs6 remark fields. QtyEachOrder is called once per row. It
' adds to the form-level Qty and Amt totals, refreshes the Text2 and Text3 boxes and rebuilds the
' summary in Text2(14). PutQtyIntoEachOrder then writes that summary to Rs6, saves it and zeroes
' every total, so it must run after the last row of an order.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Constants
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Windows.Forms

Imports System.Data.OleDb
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Sub QtyEachOrder()
        ' The trimmed unit text picks one bucket, with singular and plural spellings sharing it.
        ' Any unit not listed, including a blank one, is counted as pieces.
        If VB.Trim(Rs4.Fields("UNIT").Value) = "SET" Or _
                    VB.Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            QtySet = QtySet + Rs4.Fields("PSHQTY").Value
            ' The unit price is rounded to three decimals through Format before it is multiplied
            ' by PSHQTY. For example, UP 1.23456 with quantity 10 adds 1.235 × 10 = 12.35 to
            ' AmtSet.
            AmtSet = AmtSet + CDbl(VB.Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf VB.Trim(Rs4.Fields("UNIT").Value) = "UNIT" Or _
                VB.Trim(Rs4.Fields("UNIT").Value) = "UNITS" Then
            QtyUnit = QtyUnit + Rs4.Fields("PSHQTY").Value
            AmtUnit = AmtUnit + CDbl(VB.Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf VB.Trim(Rs4.Fields("UNIT").Value) = "KIT" Or _
                VB.Trim(Rs4.Fields("UNIT").Value) = "KITS" Then
            QtyKit = QtyKit + Rs4.Fields("PSHQTY").Value
            AmtKit = AmtKit + CDbl(VB.Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf VB.Trim(Rs4.Fields("UNIT").Value) = "DOZEN" Or _
                VB.Trim(Rs4.Fields("UNIT").Value) = "DZNS" Or _
                VB.Trim(Rs4.Fields("UNIT").Value) = "DZN" Then
            QtyDozen = QtyDozen + Rs4.Fields("PSHQTY").Value
            AmtDozen = AmtDozen + CDbl(VB.Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf VB.Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or _
            VB.Trim(Rs4.Fields("UNIT").Value) = "GRS" Or _
            VB.Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
            QtyGross = QtyGross + Rs4.Fields("PSHQTY").Value
            AmtGross = AmtGross + CDbl(VB.Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf VB.Trim(Rs4.Fields("UNIT").Value) = "BAG" Or _
                VB.Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
            QtyBag = QtyBag + Rs4.Fields("PSHQTY").Value
            AmtBag = AmtBag + CDbl(VB.Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        Else
            QtyPc = QtyPc + Rs4.Fields("PSHQTY").Value
            AmtPc = AmtPc + CDbl(VB.Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        End If

        ' A bucket with a positive total shows its quantity, unit suffix and trailing ", " in
        ' Text2 and its amount in Text3. Otherwise both boxes are cleared, so a stale bucket from
        ' an earlier order leaves no text.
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

        ' Trim removes each trailing space, so entries join as "5PCS,2SETS,". Gross has no box of
        ' its own and is added inline between dozens and pairs.
        Text2(14).Text = VB.Trim(Text2(0).Text) & VB.Trim(Text2(1).Text) & _
            VB.Trim(Text2(2).Text) & VB.Trim(Text2(3).Text) & VB.Trim(Text2(4).Text) & _
            If(QtyGross > 0, QtyGross & "GROSS,", "") & _
            VB.Trim(Text2(5).Text) & VB.Trim(Text2(6).Text)

    End Sub
    Sub PutQtyIntoEachOrder()
        ' The summary is split into two chunks of up to 75 characters. Mid returns an empty string
        ' when the start is past the end, so RMK02 is blank for summaries of 75 characters or
        ' fewer, and text beyond 150 characters is not stored.
        Rs6.Fields("RMK01").Value = Mid(VB.Trim(Text2(14).Text), 1, 75)
        Rs6.Fields("RMK02").Value = Mid(VB.Trim(Text2(14).Text), 76, 75)

        Rs6.Update()
        ' All totals are reset after the update so the next order's QtyEachOrder calls start from
        ' zero.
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
