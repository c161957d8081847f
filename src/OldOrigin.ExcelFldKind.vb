Imports Microsoft.Office.Interop.Excel.XlBordersIndex

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the current entry to the sheet in one of two modes chosen by MTIT. If MTIT is neither
    ''' "1" nor "2", nothing is written and RowTrn and PAGEREST keep their values.
    ''' </summary>
    Public Sub ExcelFldKind()


        ' Mode "1" writes TtlLin rows, one per line of the entry. If TtlLin is zero or less, the
        ' loop body never runs.
        If MTIT = "1" Then
            ' xxi is not declared in this method, so its value lasts after the call. After the
            ' loop it holds TtlLin + 1, or 1 when the body never ran, and that is the value a
            ' later mode "2" call tests.
            For xxi = 1 To TtlLin
                ' This call runs before each row is written, so whatever it leaves in the fields
                ' and flags is what that row uses.
                ExcelFldKind2()
                ' The old font object is disposed before a new one replaces it, so repeated rows
                ' do not pile up undisposed fonts.
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' RowTrn must hold the last row already used on entry. It is advanced before
                ' writing, so each call continues directly below the previous one.
                RowTrn = RowTrn + 1
                ' Nothing here checks PAGEREST before writing, so a row is still written when less
                ' than one row height of space is left.
                Range1 = "A" & RowTrn
                ' Column A gets a style 9 left edge and a thin right edge, which matches the outer
                ' left frame of the header block above it.
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                ' Only the first line gets a top border, so a multi-line entry is framed as one
                ' block.
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD1
                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                ' Only the A|B, C|D, E|F and G|H boundaries get vertical lines. There is no line
                ' between B-C, D-E, F-G or H-I, so those pairs read as single cells. Adding a
                ' border to one of these cells changes that grouping.
                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD2
                ' Column C carries the right edge of the B:C pair, so the pair lines up under the
                ' merged B:C captions of the header.
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                ' C shows FLD3 only on rows before the bottom-rule row. With TtlLin = 4 and BndLin
                ' = 1, rows 1 and 2 show FLD3 and rows 3 and 4 are blank in C. With BndLin = 0,
                ' only the last row is blank in C.
                If xxi < TtlLin - BndLin Then
                    oXL.Range(Range1).Value = FLD3
                Else
                    oXL.Range(Range1).Value = ""
                End If
                Range1 = "D" & RowTrn
                ' D and E sit under the QUANTITY/UNIT caption. D takes alignment 4 while E keeps
                ' alignment 1, and E supplies the pair's right edge.
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD4
                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD5
                ' F and G sit under the UNIT PRICE caption. F opens the pair with a left edge, and
                ' G closes it with a right edge and takes the number format chosen below.
                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD6
                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                ' The decimal places in column G follow the checked option button. When none of
                ' these four is checked, it falls back to two decimals. With "##########", 12.5
                ' shows as 13 and a zero value shows as an empty cell.
                If OptDci0.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "##########"
                ElseIf OptDci1.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "#######0.0"
                ElseIf OptDci3.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                ElseIf OptDci4.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "####0.0000"
                Else
                    oXL.Range(Range1).NumberFormat = "######0.00"
                End If
                oXL.Range(Range1).Value = FLD7
                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD8
                Range1 = "I" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 9
                If xxi = TtlLin - BndLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
                End If
                If xxi = 1 Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).NumberFormat = "######0.00"
                oXL.Range(Range1).Value = FLD9
                ' This must match the RowHeight set on the cells of this row. If the height
                ' changes in one place only, the remaining page space drifts by the difference on
                ' every row.
                PAGEREST = PAGEREST - 15.2851
                ' Only the per-line mode counts rows in Rect. Mode "2" leaves it unchanged.
                Rect = Rect + 1

            Next

        End If


        ' Mode "2" writes a single row. xxi is not set in this branch, so the border tests and the
        ' column C test read whatever value xxi already holds.
        If MTIT = "2" Then
            ' The F and H tests below read PrtMdlr as it stands after this call returns.
            Call ExcelFldKind2()
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
            ' The value of xxi comes from earlier code. For example, with xxi = 3, TtlLin = 5 and
            ' BndLin = 2, this row gets a bottom rule on every column and a blank column C.
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD1
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD2
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = 15.2851
            ' Because xxi is not moved here, C stays blank whenever xxi is at or past TtlLin -
            ' BndLin. For example, with xxi = 6, TtlLin = 5 and BndLin = 0, C is empty.
            If xxi < TtlLin - BndLin Then
                oXL.Range(Range1).Value = FLD3
            Else
                oXL.Range(Range1).Value = ""
            End If
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD4
            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD5
            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            ' This must come before the column H block, which sets PrtMdlr to "N". Moving that
            ' reset earlier would leave column F blank even when the flag was "Y".
            If PrtMdlr = "Y" Then
                oXL.Range(Range1).Value = FLD6
            Else
                oXL.Range(Range1).Value = ""
            End If
            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = 15.2851
            ' This is the same decimal choice as in mode "1", so both modes format column G alike.
            If OptDci0.Checked = True Then
                oXL.Range(Range1).NumberFormat = "##########"
            ElseIf OptDci1.Checked = True Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            ElseIf OptDci3.Checked = True Then
                oXL.Range(Range1).NumberFormat = "#####0.000"
            ElseIf OptDci4.Checked = True Then
                oXL.Range(Range1).NumberFormat = "####0.0000"
            Else
                oXL.Range(Range1).NumberFormat = "######0.00"
            End If
            oXL.Range(Range1).Value = FLD7
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            ' The reset makes only the first mode "2" row after PrtMdlr is set show F and H. Later
            ' rows leave both blank until the flag is set to "Y" again.
            If PrtMdlr = "Y" Then
                oXL.Range(Range1).Value = FLD8
                ' PAGTRN is cleared together with PrtMdlr. Nothing else in this method reads it.
                PAGTRN = "N"
                PrtMdlr = "N"
            Else
                ' When the flag is not "Y", H is left blank, and PrtMdlr and PAGTRN keep their
                ' values for the next call.
                oXL.Range(Range1).Value = ""
            End If
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 9
            If xxi = TtlLin - BndLin Then
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 1
            End If
            If xxi = 1 Then
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).NumberFormat = "######0.00"
            oXL.Range(Range1).Value = FLD9
            ' Each mode "2" call uses up exactly one row height of page space.
            PAGEREST = PAGEREST - 15.2851
        End If
    End Sub

End Class
