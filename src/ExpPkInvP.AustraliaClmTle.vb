' Writes one bold, two-line column-heading row into the Excel sheet held in oXL. The labels depend
' on ExpTableStru.PRTFORM: a fourteen-column layout (A to N) for AUSTRALIAPK and a
' seventeen-column layout (A to Q) for AUSTRALIAINV. Position and page space are shared class
' state. RowTrn is advanced by one so the headings land on the row after the last one written, and
' PAGEREST is reduced by the height of that row so later code can tell how much of the page
' remains. Before calling, oXL must be ready and RowTrn must point at the last used row, and rows
' written afterwards begin at RowTrn + 1.
Imports Microsoft.Office.Interop

Partial Public Class ExpPkInvP
    Inherits Form

    ''' <summary>
    ''' Writes the heading row for whichever of the two print forms is selected. With any other
    ''' PRTFORM value both blocks are skipped, so the sheet, RowTrn and PAGEREST are left exactly as
    ''' they were.
    ''' </summary>
    Public Sub AustraliaClmTle()

        ' LINH is the base line height in points, and heading rows are LINH * 2, here 16 * 2 = 32,
        ' tall enough for the two-line labels built with vbCrLf. XFont is reassigned to a bold
        ' Tahoma 10 font, the same font applied to every heading cell below, and the shared field
        ' keeps that value after this method returns.
        LINH = 16 : XFont = New Font("Tahoma", 10, FontStyle.Bold)

        ' Packing-list headings. The two If blocks are separate tests rather than ElseIf, but one
        ' PRTFORM value can match at most one of them, so at most one heading row is written per
        ' call.
        If ExpTableStru.PRTFORM = "AUSTRALIAPK" Then
            ' RowTrn is incremented before use, so it must hold the last row already written.
            ' After this line it names the heading row: for example 10 becomes 11, and every cell
            ' below then addresses A11 to N11. Range1 is rebuilt for each column as the column
            ' letter followed by that row number.
            RowTrn = RowTrn + 1 : Range1 = "A" & RowTrn
            ' Each heading cell gets the same horizontal alignment, Tahoma 10 bold font and
            ' vertical alignment, one property at a time through a fresh Range lookup of Range1.
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            ' Border pattern for the row: every cell gets style 3 on its right edge and style 9 on
            ' top and bottom. Only the first cell sets its left edge, to style 9, and the last
            ' cell swaps to style 9 on the right. The result is an outer frame in style 9 around
            ' the whole row, with style 3 dividers between the columns.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' RowHeight belongs to the whole sheet row, so each cell writes the same 32-point
            ' value again. Any one of these writes alone would size the row, and a change here
            ' must be made in every cell to keep the last write consistent.
            oXL.Range(Range1).RowHeight = LINH * 2
            ' vbCrLf splits the label into two lines inside the cell, which is why the row gets
            ' twice the base line height.
            oXL.Range(Range1).Value = "CONTAINER" & vbCrLf & "NO."

            ' From column B onward no left border is set, because each cell's left divider is the
            ' style 3 right edge written on the cell before it.
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            ' Single-line labels share the doubled row height with the two-line ones, so the whole
            ' heading row stays one uniform height.
            oXL.Range(Range1).Value = "CASE NO."

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "PO Ref."

            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "MIMETO Code"

            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Supplied OE" & vbCrLf & "NO."

            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Abbr. OEM"

            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Original OE" & vbCrLf & "NO."

            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Old Part" & vbCrLf & "NO."

            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Item Description"

            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Supplier No."

            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            ' In the packing layout QTY sits in column K. In the invoice layout the same label
            ' sits in J, because the columns before it differ.
            oXL.Range(Range1).Value = "QTY"

            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "SALES" & vbCrLf & "CONTRACT"

            Range1 = "M" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "C.O.O"

            Range1 = "N" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            ' Column N closes the packing-list row: its right edge takes the outer style 9. Its
            ' left edge is set to 3, the same style M already put on its right edge, so the last
            ' divider matches the others.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH * 2
            ' PRDT is the final packing column, N. In the invoice layout the same label sits in P,
            ' with CONT. after it in Q.
            oXL.Range(Range1).Value = "PRDT"

            ' Subtracts the heading row's height, 16 * 2 = 32, once for the row rather than once
            ' per cell. For example, a PAGEREST of 500 drops to 468. The amount is the same value
            ' given to RowHeight, so PAGEREST is reduced in the same measure as the sheet rows.
            PAGEREST = PAGEREST - (LINH * 2)
        End If
        '==============================================================
        If ExpTableStru.PRTFORM = "AUSTRALIAINV" Then
            ' Invoice headings use the same per-cell formatting as the packing list, but with
            ' seventeen columns, A to Q, including price and value columns, so the frame closes at
            ' Q instead of N. RowTrn advances by one here just as in the packing block.
            RowTrn = RowTrn + 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' As in the packing row, only column A sets its left edge, giving the row its outer
            ' left frame in style 9. The inner columns take their left divider from the previous
            ' cell's style 3 right edge.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            ' The invoice layout starts with the PO reference in column A, so shared labels land
            ' in different letters than in the packing layout: MIMETO Code is B here and D there.
            ' Anything written under these headings must follow the letters of the layout that was
            ' chosen.
            oXL.Range(Range1).Value = "PO Ref"

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "MIMETO Code"

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            ' Two-line label. Its second line depends on the doubled row height set in the same
            ' cell, just as in the packing block.
            oXL.Range(Range1).Value = "Supplied OE" & vbCrLf & "No."

            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Abbr. OEM"

            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "PO-CODE"

            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            ' Two-line label. Unlike the packing form, which has one Original OE NO. column, this
            ' layout splits that heading differently, and its Old Part column moves to G.
            oXL.Range(Range1).Value = "Original" & vbCrLf & "OE"

            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Old Part" & vbCrLf & "NO."

            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Item Description"

            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Supplier No."

            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "QTY"

            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "XE"

            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            ' Columns L and M are written with the same label and identical formatting, so the two
            ' columns can only be told apart by their letters.
            oXL.Range(Range1).Value = "Price"

            Range1 = "M" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "Price"

            Range1 = "N" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "SC Ref"

            Range1 = "O" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            ' Another two-line label. Like the others, it relies on the 32-point row height to
            ' show both lines.
            oXL.Range(Range1).Value = "USD VALUE" & vbCrLf & "(FINAL)"

            Range1 = "P" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "PRDT"

            Range1 = "Q" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "Tahoma"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).VerticalAlignment = 3
            ' Column Q is the last invoice column. It takes the outer-frame style 9 on its right
            ' edge and style 3 on its left, mirroring column A and closing the frame for the
            ' seventeen-column row.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH * 2
            oXL.Range(Range1).Value = "CONT."

            ' Same deduction as in the packing block: 32 for the single heading row. Because the
            ' two blocks cannot both run, PAGEREST falls by 32 at most once per call, and not at
            ' all when PRTFORM matches neither form.
            PAGEREST = PAGEREST - (LINH * 2)
        End If
    End Sub

End Class
