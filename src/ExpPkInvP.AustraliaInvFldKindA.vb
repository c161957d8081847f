' Writes one invoice detail row into the Excel sheet held in oXL, across columns A to Q.
' AustraliaInvFldKindA moves the shared row counter RowTrn down one row and styles that row. It
' then copies the shared fields FLD1 to FLD17 into the cells in order. When MTIT is "1" or "2" it
' first calls AustraliaInvFldKind2 to load those fields from the current Rs4 record. For any other
' MTIT it writes whatever values the fields already hold. Each call uses up LINH of PAGEREST.
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Public Sub AustraliaInvFldKindA()
        ' Only MTIT "1" or "2" refreshes the fields from Rs4; otherwise the values set by earlier
        ' code are written as they stand.
        If MTIT = "1" Or MTIT = "2" Then
            AustraliaInvFldKind2()
        End If
        XFont = New System.Drawing.Font("Tahoma", 10)
        ' RowTrn points at the last written row on entry and at this new row on exit.
        RowTrn = RowTrn + 1
        ' With PAGTRN "Y" the row is stretched by the whole remaining PAGEREST, e.g. LINH 15 and
        ' PAGEREST 40 gives height 55.
        If PAGTRN <> "Y" Then
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
        Else
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH + PAGEREST
        End If
        oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
        oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
        oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        ' Every column gets a right border of style 3. Column A also gets a left border and column
        ' Q a right border of style 9, so the row's outer edges differ from its inner dividers.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).Characters.Text = FLD1
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD2

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD3

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD4

        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD5

        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD6

        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD7

        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD8
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD9
        Range1 = "J" & RowTrn
        ' Columns J, K, L and O use alignment 4 instead of 2; when filled from Rs4 they carry
        ' quantity, MDLR, unit price and line amount.
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD10
        Range1 = "K" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD11
        Range1 = "L" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD12
        Range1 = "M" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD13
        Range1 = "N" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD14
        Range1 = "O" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD15
        Range1 = "P" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD16
        Range1 = "Q" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Characters.Text = FLD17
        ' LINH is taken off even for a stretched row, so in the example above PAGEREST drops from
        ' 40 to 25.
        PAGEREST = PAGEREST - LINH
    End Sub
    ''' <summary>
    ''' Fills FLD1 to FLD17 from the record Rs4 is positioned on, without moving it, and blanks
    ''' FLD6, FLD7, FLD13 and FLD14.
    ''' </summary>
    Public Sub AustraliaInvFldKind2()
        FLD1 = Rs4.Fields("PINO").Value
        FLD2 = Rs4.Fields("PINBR").Value
        FLD3 = Rs4.Fields("NBR").Value
        FLD4 = Rs4.Fields("OURNBR").Value
        ' Joins PINO and NBR with a hyphen, e.g. "P10" and "3" give "P10-3".
        FLD5 = Rs4.Fields("PINO").Value & "-" & Rs4.Fields("NBR").Value
        FLD6 = ""
        FLD7 = ""
        FLD8 = Rs4.Fields("DESP1").Value
        FLD9 = Rs4.Fields("FCTYNBR").Value
        FLD10 = Rs4.Fields("PSHQTY").Value
        ' MDLR comes from the form rather than the record, so it is the same on every row.
        FLD11 = MDLR
        FLD12 = Rs4.Fields("QUP").Value
        FLD13 = ""
        FLD14 = ""
        ' Line amount is QUP times PSHQTY, formatted with thousands separators and two decimals,
        ' e.g. 2.5 × 1200 gives "3,000.00".
        FLD15 = Format(Rs4.Fields("QUP").Value * Rs4.Fields("PSHQTY").Value, "#,###,##0.00")
        FLD16 = Rs4.Fields("BRAND").Value
        FLD17 = Rs4.Fields("CONTAINER").Value
    End Sub

End Class
