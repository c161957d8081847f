' Exports the records of Rs1 to a new Excel worksheet, laid out as printed pages, and then leaves
' Excel open for the user. Column widths come from field lengths. Page 1 gets a title, column
' headings and optional notes. Every record is written line by line through ExcelPkFldKindHks,
' while PAGEREST tracks the points left on the current page. When a page fills, a footer row pads
' the page and the title and headings are repeated. RowTrn (the last sheet row written), PAGEREST,
' Pag and the mode string MTIT are shared with the helper routines.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form
	
    Sub ExcelPkPHks()
        Dim I As Integer
        Dim RowCt As Double

        ' The name is built by string concatenation, so RowCt 0 gives "Label10" and RowCt 5 gives
        ' "Label15". The loop therefore hides Label10 through Label130 and Text10 through Text130.
        For RowCt = 0 To 30
            Controls.Item("Label1" & RowCt).Visible = False
            Controls.Item("Text1" & RowCt).Visible = False
        Next

        ' This call runs before the column widths are derived, and those widths read FldLen1
        ' through FldLen21 and EaMLen.
        ExcelPkFldLenHks()
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub

        ' When TOOLONG is "Y", the connection is closed and control returns elsewhere before any
        ' workbook is created.
        If TOOLONG = "Y" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
            Exit Sub
        End If

        ControlHide()

        ' Each width is the sum of field lengths plus EaMLen, divided by 129.17118, giving an
        ' Excel ColumnWidth. For example, FldLen1 to FldLen5 summing to 1000, plus 20, plus an
        ' EaMLen of 50, gives 1070 / 129.17118 ≈ 8.28. Column B is always given width 0.
        FldChr1 = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + 20 + EaMLen) / 129.17118
        FldChr2 = 0
        FldChr3 = (FldLen7 + EaMLen) / 129.17118


        ' If any of the seven OptNbr options is checked, column D gets width 0.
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

        ' PAGEHIGH is the usable page height in points: 805 when OptPaper0 is checked (A4 is set
        ' up later) and 734.855 otherwise (Letter). Each line row takes LINH = 25 points.
        HAVEPRT = "Y"
        TOPRINT = "Y"
        If OptPaper0.Checked = True Then
            PAGEHIGH = 805
        Else
            PAGEHIGH = 734.855
        End If
        LINH = 25
        SignHeight = 0
        PAGEREST = PAGEHIGH

        ' Widths set through the row 1 cells apply to whole columns A to M.
        oXL = New Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        oSheet.Range("H1").ColumnWidth = FldChr8
        oSheet.Range("I1").ColumnWidth = FldChr9
        oSheet.Range("J1").ColumnWidth = FldChr10
        oSheet.Range("K1").ColumnWidth = FldChr11
        oSheet.Range("L1").ColumnWidth = FldChr12
        oSheet.Range("M1").ColumnWidth = FldChr13

        ' RowTrn 0 means no sheet row has been written yet. Rect 1 marks the first record, and Pag
        ' is the page number printed in footers.
        Text57.Text = 1
        OptPage1.Checked = True
        RowTrn = 0
        Rect = 1
        Pag = 1
        RowCt = 1
        ' Every branch of the loop calls MoveNext exactly once, so each pass consumes one record
        ' until EOF.
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' This shows progress in the form caption as the total record count and the current
            ' position.
            Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料,  目前轉到第  " & CInt(Rs1.AbsolutePosition) & " 筆 !!"

            ' TtlLin counts the sheet lines this record needs: 1 for the first description, plus 1
            ' for each of columns 2 to 10 that is non-null and non-blank. Format(I, "##") does not
            ' pad, so the names run DESP1 to DESP10, DESE1 and so on. For example, if only DESP2
            ' and DESP4 hold text, TtlLin is 3.
            TtlLin = 1
            OMK = Rs1.Fields("PK2").Value
            ExpTableStru.MON = Rs1.Fields("PK1").Value 'ExpTableStru共用變數

            For I = 1 To 10
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(I, "##")
                ElseIf OptDes1.Checked = True Then
                    DESVAR1 = "DESE" & Format(I, "##")
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" & Format(I, "##")
                Else
                    DESVAR1 = "DES" & Format(I, "##")
                End If
                If I > 1 Then
                    If (Not IsDBNull(Rs1.Fields(DESVAR1).Value)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        TtlLin = TtlLin + 1
                    End If
                End If
            Next

            BndLin = 0 '登入時已將絕大部都判為不印,只留第一行及有印沒印2組數字大於0者

            TtlLin = TtlLin + BndLin 'InvDtl2裡頭ItmNo不需印， 所以不算入

            ' The first record only builds page 1: title, column headings, the optional notes and
            ' its lines. Rect then rises above 1, so every later record goes through the line loop
            ' below.
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "0"
                    ExcelTitle() '第一張要轉第一行公司名稱,地址及第二行標題
                Else
                    MTIT = "1"
                    ExcelTitle() '第二張以後轉第二行標題
                End If
                XFont = New System.Drawing.Font("標楷體", FONTSZ)
                ExcelPkClmTleHks()
                If Pag = 1 Then

                    ' Each note row is merged across A:M and uses up one LINH of the page. Text820
                    ' gets a bottom border only when Text821 is blank, so the border always sits
                    ' under the last note.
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
                ' ExcelPkFldKindHks is called with MTIT "1" for the first record. Rect then
                ' becomes 2, which sends every later record to the Else branch.
                MTIT = "1"
                ExcelPkFldKindHks()

                Rect = Rect + 1
                Rs1.MoveNext()
            Else
                ' A line is written only when at least 1.5 rows (37.5 points) remain on the page.
                ' Otherwise a footer and a new page header are emitted, and xxi is decremented so
                ' the same line is retried on the fresh page. On the last line of a record with
                ' nonzero PK2, ExcelPkMixHks also runs with MTIT "M1".
                For xxi = 1 To TtlLin
                    If PAGEREST >= (LINH * 1.5) Then
                        MTIT = "2"
                        ExcelPkFldKindHks()
                        If (TtlLin = xxi) And (OMK <> 0) Then
                            MTIT = "M1"
                            ExcelPkMixHks()
                        End If
                    Else
                        xxi = xxi - 1
                        ' Clamping keeps the footer row from being shorter than LINH. With
                        ' PAGEREST 30, for example, the footer row is 25 + 30 = 55 points high,
                        ' which consumes the rest of the page.
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "M" & RowTrn
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        ' SignHeight accumulates the height of every completed page, and PAGEREST
                        ' resets to a full page before the title and headings are repeated with
                        ' MTIT "1".
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "1"
                        ExcelTitle()
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                        ' PAGTRN is set to "Y" just before the headings are rewritten on a
                        ' continuation page.
                        PAGTRN = "Y"
                        ExcelPkClmTleHks()
                    End If
                Next

                ' After a record's lines, a bottom border is drawn on the last written row,
                ' choosing columns by record type. NMK "Y" gives column A plus D onward. PK1
                ' nonzero with PK2, NW and GW all zero gives B onward. All four zero also gives B
                ' onward. Any other record gives A onward. When PRTFORM is "ADVFA", each border
                ' stops at column G instead of M.
                If (IsDBNull(Rs1.Fields("NMK").Value) = False) AndAlso (Rs1.Fields("NMK").Value = "Y") Then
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

                ElseIf (Rs1.Fields("PK1").Value <> 0) And (Rs1.Fields("PK2").Value = 0) And (Rs1.Fields("NW").Value = 0) And (Rs1.Fields("GW").Value = 0) Then
                    If ExpTableStru.PRTFORM <> "ADVFA" Then
                        Range1 = "B" & RowTrn
                        Range2 = "M" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    Else
                        Range1 = "B" & RowTrn
                        Range2 = "G" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                ElseIf (Rs1.Fields("PK1").Value = 0) And (Rs1.Fields("PK2").Value = 0) And (Rs1.Fields("NW").Value = 0) And (Rs1.Fields("GW").Value = 0) Then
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

        ' This runs once, after every record has been written.
        ExcelPkP2Hks()

        ' Paper size matches the PAGEHIGH chosen earlier: A4 for OptPaper0 and Letter otherwise.
        ' Only the bottom margin differs between the two, at 23.2 versus 43.2 points.
        If OptPaper0.Checked = True Then '對調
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

        ' Setting UserControl and Visible hands the open workbook to the user rather than closing
        ' Excel.
        oXL.UserControl = True
        oXL.Visible = True

        ' CmdEnd is positioned with ScrRate for vertical values and ScrRate2 for horizontal
        ' values, scaling the fixed sizes to the screen.
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000

    End Sub

End Class
