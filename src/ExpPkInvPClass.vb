' Exports the records of Rs1 into a new Excel worksheet, laying them out page by page with running
' height bookkeeping. ExcelPkPHks first calls ExcelPkFldLenHks, then sizes columns A to M from the
' FldLen values. It writes a title block and column titles, then hands each record to
' ExcelPkFldKindHks once per description line, inserting a page footer and repeating the headings
' whenever the remaining page height runs short. PAGEREST, RowTrn, Pag and MTIT are shared with
' the called Excel helpers, so their order of calls matters. After the last record it calls
' ExcelPkP2Hks, sets paper and margins, and leaves Excel visible for the user.
Imports ADODB
Imports PELNEREX.ProEXE
Imports PELNEREX.ProSub
Imports PELNEREX.ProSinMdl01
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits Form

    Public Sub ExcelPkPHks()
        Dim O As Double
        Dim J As Integer
        ' O runs 0 to 30, so the names looked up are Label10 to Label130 and Text10 to Text130; a
        ' missing name among them stops the export with an error.
        For O = 0 To 30
            Controls.Item("Label1" & O).Visible = False
            Controls.Item("Text1" & O).Visible = False
        Next
        ExcelPkFldLenHks()
        ' When AUTOOPEN is "X" nothing is exported and no workbook is created.
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub

        ' With TOOLONG set to "Y" the recordset connection is closed and CallPiRcReturnToPkstm is
        ' called instead of building the sheet.
        If TOOLONG = "Y" Then
            CloseRsConn()
            Call CallPiRcReturnToPkstm()
        Else
            ControlHide()

            ' Summed field lengths are divided by 129.17118 to get Excel column widths; for
            ' example, a total of 1291.7118 gives width 10. Column B is always given width 0.
            FldChr1 = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + 20 + EaMLen) / 129.17118
            FldChr2 = 0
            FldChr3 = (FldLen7 + EaMLen) / 129.17118
            ' Column D gets a width only when none of the seven OptNbr buttons is checked;
            ' otherwise its width is 0.
            If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                FldChr4 = (FldLen8 + EaMLen) / 129.17118
            Else
                FldChr4 = 0
            End If
            FldChr5 = (FldLen9 + EaMLen) / 129.17118
            FldChr6 = (FldLen10 + FldLen11 + EaMLen) / 129.17118
            FldChr7 = (FldLen12 + EaMLen) / 129.17118
            FldChr8 = (FldLen13 + FldLen14 + EaMLen) / 129.17118
            FldChr9 = (FldLen15 + FldLen16 + EaMLen) / 129.17118
            FldChr10 = (FldLen17 + FldLen18 + EaMLen) / 129.17118
            FldChr11 = (FldLen19 + EaMLen) / 129.17118
            FldChr12 = (FldLen20 + EaMLen) / 129.17118
            FldChr13 = (FldLen21 + EaMLen) / 129.17118

            HAVEPRT = "Y"
            TOPRINT = "Y"
            ' PAGEHIGH is in the same units as RowHeight, because each written row subtracts its
            ' height from PAGEREST. 805 pairs with the A4 page setup below, and 734.855 pairs with
            ' Letter.
            If OptPaper0.Checked = True Then
                PAGEHIGH = 805
            Else
                PAGEHIGH = 734.855
            End If
            LINH = 25
            SignHeight = 0
            ' 一行要幾公分 '
            PAGEREST = PAGEHIGH
            oXL = New Excel.Application
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)
            With oSheet
                .Range("A1").ColumnWidth = FldChr1
                .Range("B1").ColumnWidth = FldChr2
                .Range("C1").ColumnWidth = FldChr3
                .Range("D1").ColumnWidth = FldChr4
                .Range("E1").ColumnWidth = FldChr5
                .Range("F1").ColumnWidth = FldChr6
                .Range("G1").ColumnWidth = FldChr7
                .Range("H1").ColumnWidth = FldChr8
                .Range("I1").ColumnWidth = FldChr9
                .Range("J1").ColumnWidth = FldChr10
                .Range("K1").ColumnWidth = FldChr11
                .Range("L1").ColumnWidth = FldChr12
                .Range("M1").ColumnWidth = FldChr13
            End With
            ' RowTrn is the last sheet row written, and each writer increments it before use. Rect
            ' = 1 marks the first record, which takes the heading branch. Pag is the page number
            ' printed in footers.
            Text57.Text = 1
            OptPage1.Checked = True
            RowTrn = 0
            Rect = 1
            Pag = 1
            O = 1
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料,  目前轉到第  " & Rs1.AbsolutePosition & " 筆 !!"
                TtlLin = 1

                ' OMK keeps this record's PK2; a nonzero value adds an ExcelPkMixHks call after
                ' the record's last line.
                OMK = Rs1.Fields("PK2").Value
                ExpTableStru.MON = Rs1.Fields("PK1").Value
                For J = 1 To 10
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(J, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(J, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" & Format(J, "##")
                    Else
                        DESVAR1 = "DES" & Format(J, "##")
                    End If
                    If J > 1 Then
                        If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next J
                BndLin = 0
                TtlLin = TtlLin + BndLin

                ' Rect only equals 1 on the first pass. That record is written here with MTIT "1",
                ' and MoveNext then skips the per-line loop for it.
                If Rect = 1 Then
                    If Pag = 1 Then
                        MTIT = "0"
                        Call ExcelTitle()
                    Else
                        MTIT = "1"
                        Call ExcelTitle()
                    End If
                    XFont = New System.Drawing.Font("標楷體", FONTSZ)
                    Call ExcelPkClmTleHks()
                    If Pag = 1 Then
                        ' On page 1, Text820 and Text821 each add a merged A–M row when not blank.
                        ' The bottom rule goes under whichever of the two is last.
                        If Trim(Text820.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "M" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            If Trim(Text821.Text) = "" Then
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            End If
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text820.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                        If Trim(Text821.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "M" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text821.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                    MTIT = "1"
                    Call ExcelPkFldKindHks()
                    Rect = Rect + 1
                    Rs1.MoveNext()
                Else
                    ' Each description line needs at least 1.5 × LINH of space left (37.5 with
                    ' LINH 25); otherwise a page footer is written first.
                    For xxi = 1 To TtlLin
                        If PAGEREST >= LINH * 1.5 Then
                            MTIT = "2"
                            Call ExcelPkFldKindHks()
                            ' ExcelPkMixHks runs only after the record's final line and only when
                            ' its PK2 was nonzero.
                            If (TtlLin = xxi) And (OMK <> 0) Then
                                MTIT = "M1"
                                Call ExcelPkMixHks()
                            End If
                        Else

                            ' Decrementing xxi makes Next revisit the same line, so the line that
                            ' did not fit is written on the new page.
                            xxi = xxi - 1
                            ' The footer row is LINH tall plus all leftover height, which pads the
                            ' page to PAGEHIGH. For example, with PAGEREST 20 the footer height is
                            ' 45. Clamping stops a negative remainder from shrinking the footer
                            ' below LINH.
                            If PAGEREST < 0 Then PAGEREST = 0
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "M" & RowTrn
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            ' SignHeight sums the heights of finished pages. PAGEREST then resets
                            ' to a full page before the title and column headings are repeated
                            ' with MTIT "1" and PAGTRN "Y".
                            SignHeight = SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "1"
                            Call ExcelTitle()
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            PAGTRN = "Y"
                            Call ExcelPkClmTleHks()
                        End If
                    Next xxi
                    ' After each record a bottom rule closes its last row. With NMK = "Y" it
                    ' covers column A plus D onward, leaving B and C open. When PK2, NW and GW are
                    ' all 0 it starts at B, whatever PK1 is. Otherwise it spans from A. Form ADVFA
                    ' ends every rule at G instead of M.
                    If Not IsDBNull(Rs1.Fields("NMK").Value) And Rs1.Fields("NMK").Value = "Y" Then
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "D" & RowTrn
                            Range2 = "M" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "D" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                    ElseIf Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "B" & RowTrn
                            Range2 = "M" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "B" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If

                    ElseIf Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "B" & RowTrn
                            Range2 = "M" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "B" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                    Else
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "A" & RowTrn
                            Range2 = "M" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "A" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                    End If
                    Rs1.MoveNext()
                End If
            Loop
            ' ExcelPkP2Hks runs once, after RowTrn points past the last record.
            Call ExcelPkP2Hks()
            ' Paper size follows the same OptPaper0 choice that set PAGEHIGH. Letter uses a 43.2
            ' bottom margin against 23.2 for A4.
            If OptPaper0.Checked = True Then
                oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 15
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 23.2
                oSheet.PageSetup.CenterHorizontally = True
            Else
                oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 15
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 43.2
                oSheet.PageSetup.CenterHorizontally = True
            End If
            XlsOpen = "Y"
            ' UserControl and Visible keep the Excel instance open for the user after this method
            ' returns. CmdEnd is then shown and scaled by ScrRate and ScrRate2.
            oXL.UserControl = True
            oXL.Visible = True
            CmdEnd.Visible = True
            CmdEnd.Text = "轉好了, 請點一下這裏 !!"
            CmdEnd.Top = ScrRate * 1750
            CmdEnd.Left = ScrRate2 * 1500
            CmdEnd.Height = ScrRate * 500
            CmdEnd.Width = ScrRate2 * 2000
        End If
    End Sub
End Class
