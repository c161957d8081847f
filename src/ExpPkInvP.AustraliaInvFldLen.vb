' Scans every row of Rs4 in ITMREC index order and finds, for each invoice column, the widest text
' it will show in 10-point Tahoma. The largest value per column is kept in FldLen1 to FldLen17.
' Null fields are replaced and written back before any measuring, and a progress bar tracks each
' row. Before the call, g, Rs4, Trec and ExpTableStru must be set. After the scan, the progress
' panel is hidden, and when AUTOOPEN is "X" the connection is closed and control passes to
' CallPiRcReturnToPkstm.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Public Sub AustraliaInvFldLen()
        Call ShowProgressBar()
        Me.XFont = New Font("Tahoma", 10)
        ' The loop only ever raises these maxima, so they must start at zero. If the recordset has
        ' no rows, each one stays 0.
        FldLen1 = 0
        FldLen2 = 0
        FldLen3 = 0
        FldLen4 = 0
        FldLen5 = 0
        FldLen6 = 0
        FldLen7 = 0
        FldLen8 = 0
        FldLen9 = 0
        FldLen10 = 0
        FldLen11 = 0
        FldLen12 = 0
        FldLen13 = 0
        FldLen14 = 0
        FldLen15 = 0
        FldLen16 = 0
        FldLen17 = 0
        FldLen18 = 0
        FldLen19 = 0
        ' LENPCNT scales every width. With the value 1 set here, widths are just the measured
        ' value times 15.
        LENPCNT = 1
        TAMT = 0
        PIRECNO = 1
        ' Requery reloads the rows so the widths match current data. The index is set before
        ' MoveFirst so the walk follows ITMREC order.
        Rs4.Requery()
        Rs4.Index = "ITMREC"
        Rs4.MoveFirst()
        NowRec = 1
        While (Rs4.EOF <> True)
            ' With Trec = 12, the third row gives 3 / 12 * 100 = 25.
            ProgressBar1.Value = NowRec / Trec * 100
            LabelBar.Text = "步驟 (3) " & "資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. " & "完成 " & ProgressBar1.Value & "%"
            ' Nulls are cleared first so the concatenations and MeasureString calls below get real
            ' values. Fields with type code 202 become "" and all others become 0, and each change
            ' is saved at once.
            For FFC As Integer = 0 To Rs4.Fields.Count - 1
                If IsDBNull(Rs4.Fields(FFC).Value) = True Then
                    If Rs4.Fields(FFC).Type = 202 Then
                        Rs4.Fields(FFC).Value = ""
                    Else
                        Rs4.Fields(FFC).Value = 0
                    End If
                    Rs4.Update()
                End If
            Next
            If ExpTableStru.PIQT = "CMB" Then
            Else
            End If
            ' For example, a value that measures 40 wide gives 40 * 15 * 1 = 600. That result goes
            ' through the textbox and is read back with CDbl.
            Text61.Text = Me.g.MeasureString(Rs4.Fields("PINO").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text61.Text) > FldLen1 Then
                FldLen1 = CDbl(Text61.Text)
            End If
            Text62.Text = Me.g.MeasureString(Rs4.Fields("PINBR").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text62.Text) > FldLen2 Then
                FldLen2 = CDbl(Text62.Text)
            End If
            Text63.Text = Me.g.MeasureString(Rs4.Fields("NBR").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text63.Text) > FldLen3 Then
                FldLen3 = CDbl(Text63.Text)
            End If
            Text64.Text = Me.g.MeasureString(Rs4.Fields("OURNBR").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text64.Text) > FldLen4 Then
                FldLen4 = CDbl(Text64.Text)
            End If
            ' Measures the combined "PINO-NBR" label, not the two parts on their own.
            Text65.Text = Me.g.MeasureString(Rs4.Fields("PINO").Value & "-" & Rs4.Fields("NBR").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text65.Text) > FldLen5 Then
                FldLen5 = CDbl(Text65.Text)
            End If
            ' Fixed header text measures the same on every row, so its maximum is set by the first
            ' row.
            Text66.Text = Me.g.MeasureString("Original OE ", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text66.Text) > FldLen6 Then
                FldLen6 = CDbl(Text66.Text)
            End If
            Text67.Text = Me.g.MeasureString("Old Part N", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text67.Text) > FldLen7 Then
                FldLen7 = CDbl(Text67.Text)
            End If
            Text68.Text = Me.g.MeasureString(Rs4.Fields("DESP1").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text68.Text) > FldLen8 Then
                FldLen8 = CDbl(Text68.Text)
            End If
            Text69.Text = Me.g.MeasureString(Rs4.Fields("DESP1").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text69.Text) > FldLen9 Then
                FldLen9 = CDbl(Text69.Text)
            End If
            ' The "XXX" suffix adds a small margin beyond the quantity digits.
            Text610.Text = Me.g.MeasureString(Rs4.Fields("PSHQTY").Value & "XXX", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text610.Text) > FldLen10 Then
                FldLen10 = CDbl(Text610.Text)
            End If
            Text611.Text = Me.g.MeasureString(ExpTableStru.MDLR & "-", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text611.Text) > FldLen11 Then
                FldLen11 = CDbl(Text611.Text)
            End If
            Text612.Text = Me.g.MeasureString(Rs4.Fields("QUP").Value & "-", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text612.Text) > FldLen12 Then
                FldLen12 = CDbl(Text612.Text)
            End If
            Text613.Text = Me.g.MeasureString("PRICE", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text613.Text) > FldLen13 Then
                FldLen13 = CDbl(Text613.Text)
            End If
            Text614.Text = Me.g.MeasureString("SC Ref", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text614.Text) > FldLen14 Then
                FldLen14 = CDbl(Text614.Text)
            End If
            ' The line amount is QUP * PSHQTY, formatted with separators. For example, 2.5 * 1200
            ' gives "3,000.00XXX".
            Text615.Text = Me.g.MeasureString(Format(Rs4.Fields("QUP").Value * Rs4.Fields("PSHQTY").Value, "#,###,##0.00") & "XXX", Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text615.Text) > FldLen15 Then
                FldLen15 = CDbl(Text615.Text)
            End If
            Text616.Text = Me.g.MeasureString(Rs4.Fields("BRAND").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text616.Text) > FldLen16 Then
                FldLen16 = CDbl(Text616.Text)
            End If
            Text617.Text = Me.g.MeasureString(Rs4.Fields("CONTAINER").Value, Me.XFont).Width * 15 * LENPCNT
            If CDbl(Text617.Text) > FldLen17 Then
                FldLen17 = CDbl(Text617.Text)
            End If
            ' NowRec moves in step with the cursor, so it always matches the progress shown for
            ' the current row.
            Rs4.MoveNext()
            NowRec = NowRec + 1
        End While
        PanelBar.Visible = False
        TOOLONG = "N"
        EaMLen = 0
        If TOOLONG = "Y" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
        End If
        ' Only AUTOOPEN "X" closes the recordset connection and passes control back here.
        If ExpTableStru.AUTOOPEN = "X" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
        End If
    End Sub

End Class
