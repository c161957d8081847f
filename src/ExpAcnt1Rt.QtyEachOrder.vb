' Accumulates quantity and amount totals per unit of measure for one order and saves a text
' summary of them on the order record. QtyEachOrder runs once for each current Rs4 detail row. It
' adds the row's quantity and amount to one bucket, then refreshes the per-unit text boxes and the
' combined summary in Text214. PutQtyIntoEachOrder writes that summary into the current Rs6 record
' and zeroes all class-level Qty and Amt totals, so it must run after an order's last row and
' before the next order's first.
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Sub QtyEachOrder()
        ' The trimmed unit picks the bucket; matching is exact and case-sensitive, so any spelling
        ' not listed falls through to pieces.
        If Trim(Rs4!UNIT) = "SET" Or Trim(Rs4!UNIT) = "SETS" Then
            QtySet = QtySet + Rs4!PSHQTY
            ' Unit price is rounded to three decimals before multiplying: UP 1.23456 with PSHQTY
            ' 10 adds 1.235 × 10 = 12.35.
            AmtSet = AmtSet + (Format(Rs4!UP, "#####0.000") * Rs4!PSHQTY)
        Else
            If Trim(Rs4!UNIT) = "UNIT" Or Trim(Rs4!UNIT) = "UNITS" Then
                QtyUnit = QtyUnit + Rs4!PSHQTY
                AmtUnit = AmtUnit + (Format(Rs4!UP, "#####0.000") * Rs4!PSHQTY)
            Else
                If Trim(Rs4!UNIT) = "KIT" Or Trim(Rs4!UNIT) = "KITS" Then
                    QtyKit = QtyKit + Rs4!PSHQTY
                    AmtKit = AmtKit + (Format(Rs4!UP, "#####0.000") * Rs4!PSHQTY)
                Else
                    If Trim(Rs4!UNIT) = "DOZEN" Or Trim(Rs4!UNIT) = "DZNS" Or Trim(Rs4!UNIT) = "DZN" Then
                        QtyDozen = QtyDozen + Rs4!PSHQTY
                        AmtDozen = AmtDozen + (Format(Rs4!UP, "#####0.000") * Rs4!PSHQTY)
                    Else
                        If Trim(Rs4!UNIT) = "GROSS" Or Trim(Rs4!UNIT) = "GRS" Or Trim(Rs4!UNIT) = "GROS" Then ' GROSS
                            QtyGross = QtyGross + Rs4!PSHQTY
                            AmtGross = AmtGross + (Format(Rs4!UP, "#####0.000") * Rs4!PSHQTY)
                        Else
                            If Trim(Rs4!UNIT) = "BAG" Or Trim(Rs4!UNIT) = "BAGS" Then
                                QtyBag = QtyBag + Rs4!PSHQTY
                                AmtBag = AmtBag + (Format(Rs4!UP, "#####0.000") * Rs4!PSHQTY)
                            Else
                                QtyPc = QtyPc + Rs4!PSHQTY
                                AmtPc = AmtPc + (Format(Rs4!UP, "#####0.000") * Rs4!PSHQTY)
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Each bucket's boxes show its running total with a unit suffix, or are cleared while it
        ' is zero.
        If QtyPc > 0 Then
            Text20.Text = QtyPc & "PCS, " : Text30.Text = AmtPc
        Else
            Text20.Text = "" : Text30.Text = ""
        End If
        If QtySet > 0 Then
            Text21.Text = QtySet & "SETS, " : Text31.Text = AmtSet
        Else
            Text21.Text = "" : Text31.Text = ""
        End If
        If QtyUnit > 0 Then
            Text22.Text = QtyUnit & "UNITS, " : Text32.Text = AmtUnit
        Else
            Text22.Text = "" : Text32.Text = ""
        End If
        If QtyKit > 0 Then
            Text23.Text = QtyKit & "KITS, " : Text33.Text = AmtKit
        Else
            Text23.Text = "" : Text33.Text = ""
        End If
        If QtyDozen > 0 Then
            Text24.Text = QtyDozen & "DOZENS, " : Text34.Text = AmtDozen
        Else
            Text24.Text = "" : Text34.Text = ""
        End If
        If QtyPair > 0 Then
            Text25.Text = QtyPair & "PAIRS, " : Text35.Text = AmtPair
        Else
            Text25.Text = "" : Text35.Text = ""
        End If
        If QtyBag > 0 Then
            Text26.Text = QtyBag & "BAGS, " : Text36.Text = AmtBag
        Else
            Text26.Text = "" : Text36.Text = ""
        End If
        ' Trim drops each suffix's trailing space, so 5 pieces and 2 sets give "5PCS,2SETS,";
        ' gross appears only here, between dozens and pairs.
        Text214.Text = Trim(Text20.Text) & Trim(Text21.Text) & Trim(Text22.Text) & Trim(Text23.Text) & Trim(Text24.Text) & IIf(QtyGross > 0, QtyGross & "GROSS,", "") & Trim(Text25.Text) & Trim(Text26.Text)
    End Sub
    Sub PutQtyIntoEachOrder()
        ' The summary is split into two 75-character remarks; text past 150 characters is not
        ' stored, and a short summary leaves RMK02 empty.
        Rs6!RMK01 = Mid(Trim(Text214.Text), 1, 75)
        Rs6!RMK02 = Mid(Trim(Text214.Text), 76, 75)
        Rs6.Update()
        ' Resetting here starts the next order's totals from zero.
        QtyPc = 0 : QtySet = 0 : QtyUnit = 0 : QtyKit = 0 : QtyDozen = 0 : QtyGross = 0 : QtyPair = 0 : QtyBag = 0
        AmtPc = 0 : AmtSet = 0 : AmtUnit = 0 : AmtKit = 0 : AmtDozen = 0 : AmtGross = 0 : AmtPair = 0 : AmtBag = 0
    End Sub

End Class
