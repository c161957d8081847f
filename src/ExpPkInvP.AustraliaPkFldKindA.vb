' Builds packing-list rows in an Excel sheet through the shared oXL object, using the shared FLD
' text fields as the row values. AustraliaPkFldKindA fills FLD1 to FLD14 from the current Rs1
' record through AustraliaPkFldKind2 when MTIT is "1" or "2". It then moves RowTrn down one row,
' sets the height, font and borders for columns A to N, writes the fields there and reduces
' PAGEREST. AustrauliPkMix fills FLD1 to FLD19 for an "M1" total row and then calls
' ExcelPkFldKindA. Rs1, RowTrn, PAGEREST and the FLD fields are all class-level state, so Rs1 must
' already be on the wanted record before either entry point runs.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports ADODB

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Public Sub AustraliaPkFldKindA()

        ' For any other MTIT value, the FLD fields are written exactly as earlier code left them,
        ' so the caller must set them first.
        If MTIT = "1" Or MTIT = "2" Then
            AustraliaPkFldKind2()
        End If

        XFont = New Font("Tahoma", 10)

        ' RowTrn holds the last row written, so incrementing it first puts every call on a fresh
        ' row below the previous one.
        RowTrn = RowTrn + 1

        ' When PAGTRN is "Y", the leftover page space is added to this row. For example, LINH 15
        ' and PAGEREST 40 give a row 55 high.
        If PAGTRN <> "Y" Then
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
        Else
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH + PAGEREST
        End If
        oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
        oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
        oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        ' Only column A sets a left edge. It uses style 9, the same style as column N's right edge
        ' at the end, so the outer frame differs from the style-3 dividers between columns.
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
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD10

        Range1 = "K" & RowTrn
        ' Column K, which holds the quantity from field Q, is the only column with alignment 4
        ' instead of 2.
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD11

        Range1 = "L" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD12

        Range1 = "M" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Characters.Text = FLD13

        Range1 = "N" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Characters.Text = FLD14

        ' The reduction is always LINH, even for an enlarged row. In the example above, PAGEREST
        ' drops from 40 to 25.
        PAGEREST = PAGEREST - LINH

    End Sub

    Public Sub AustraliaPkFldKind2()

        ' For "CMB" the container comes from the record itself. For any other value, the form's
        ' current ContainerNumber is used and is also stored back into the record below.
        If ExpTableStru.PIQT <> "CMB" Then
            FLD1 = ContainerNumber
        Else
            FLD1 = Rs1.Fields("CONTAINER").Value
        End If
        FLD2 = ""  ' FACTORY NO
        FLD3 = Rs1.Fields("PIODNB").Value
        FLD4 = Rs1.Fields("PINBR").Value
        ' FLD5 and FLD6 both take the NBR value.
        FLD5 = Rs1.Fields("NBR").Value
        FLD6 = Rs1.Fields("NBR").Value
        FLD7 = ""
        FLD8 = ""
        FLD9 = Rs1.Fields("DESP1").Value
        FLD10 = Rs1.Fields("FCTYNBR").Value
        FLD11 = Rs1.Fields("Q").Value
        FLD12 = ""  'DATA CUT
        FLD13 = "TAIWAN"
        FLD14 = Rs1.Fields("BRAND").Value
        ' The write-back and Update require Rs1 to be an updatable recordset positioned on the
        ' current record.
        If ExpTableStru.PIQT <> "CMB" Then
            Rs1.Fields("CONTAINER").Value = ContainerNumber
            Rs1.Update()
        End If

    End Sub

    Public Sub AustrauliPkMix()

        ' Only MTIT "M1" produces a row; any other value leaves the fields and the sheet
        ' untouched.
        If MTIT = "M1" Then

            FLD1 = ""
            FLD2 = ""
            FLD3 = ""
            FLD4 = ""
            FLD5 = ""
            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            FLD9 = ""
            FLD10 = ""
            FLD11 = Rs1.Fields("Q").Value  'TOTALPCS
            FLD12 = ""
            FLD13 = ""
            ' Weights above 9999 lose one decimal place, presumably to fit the cell. For example,
            ' 12345.678 gives "12345.7" with FldNw "OVER", while 812.5 gives "812.50" with "NO".
            ' The flag records which format was used.
            If Rs1.Fields("TNW").Value > 9999 Then
                FLD14 = Format(Rs1.Fields("TNW").Value, "####0.0")
                ExpTableStru.FldNw = "OVER"
            Else
                FLD14 = Format(Rs1.Fields("TNW").Value, "###0.00")  'N.W
                ExpTableStru.FldNw = "NO"
            End If
            FLD15 = ""
            If Rs1.Fields("TGW").Value > 9999 Then
                FLD16 = Format(Rs1.Fields("TGW").Value, "####0.0")
                ExpTableStru.FldGw = "OVER"
            Else
                FLD16 = Format(Rs1.Fields("TGW").Value, "###0.00")  'G.W
                ExpTableStru.FldGw = "NO"
            End If
            ' When OptKind2 is checked, the volume column stays blank.
            If OptKind2.Checked = True Then
                FLD17 = ""
                FLD18 = ""
            Else
                FLD17 = ""
                ' FRTCAC "2" keeps four decimals, so 1.23456 gives "1.2346". Otherwise it is shown
                ' as "1.23".
                If ExpTableStru.FRTCAC = "2" Then
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "##0.0000") 'VOLUME
                Else
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "####0.00")
                End If
            End If
            FLD19 = "   " & SubCtn
            ' ExcelPkFldKindA is called only after FLD1 to FLD19 are all set, and it receives them
            ' through the shared fields.
            ExcelPkFldKindA()
        End If

    End Sub

End Class
