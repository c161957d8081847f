' Writes up to ten description rows from ExpBrarorexA.BIGDES into the Excel sheet, one merged,
' shaded A:J row each, and then calls FldKind. It first checks whether those rows plus one and a
' half more fit in the space left on the page. If they do not fit, it closes the page with a
' footer row that takes up the remaining height. It then prints the title and column headings and
' writes the rows on the new page. RowTrn, PAGEREST and SignHeight are shared counters that move
' forward with every row written.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Dim xxi As Integer
    ''' <summary>
    ''' Full page height, used to reset PAGEREST after a page break and added to SignHeight for each
    ''' page.
    ''' </summary>
    Dim PAGEHIGH
    Dim MTIT
    ''' <summary>
    ''' Height of an ordinary line, and the base height of the page-break footer row.
    ''' </summary>
    Dim LINH As Single
    ''' <summary>
    ''' Page number shown in the footer, incremented after each break.
    ''' </summary>
    Dim Pag As Integer
    Dim Rect As Integer
    Dim FONTSZ2 As Double
    ''' <summary>
    ''' Loop index over BIGDES slots 1 to 10, so slot 0 is never read.
    ''' </summary>
    Dim Bigi

    Public Sub Bigold()
        '製作表頭
        If (ExpBrarorexA.BIGLIN + 1.5) * 15.2851 < PAGEREST Then
            If ExpBrarorexA.BIGLIN > 0 Then
                For Bigi = 1 To 10 Step 1
                    If Trim(ExpBrarorexA.BIGDES(Bigi)) <> "" Then
                        RowTrn = RowTrn + 1     '正式生產筆數行號加上一
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ2
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Value = ExpBrarorexA.BIGDES(Bigi)
                        PAGEREST = PAGEREST - 15.2851
                        SignHeight = SignHeight + 15.2851
                    Else
                        ' A blank slot after the first adds a bottom border to the last row
                        ' written, since Range1 and Range2 still point at it.
                        If Bigi > 1 Then
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        End If
                    End If
                Next
            End If
            ' MTIT is "2" before FldKind runs, unlike "1" during the title calls.
            MTIT = "2"
            FldKind()
            Exit Sub
        End If
        Dim XSI As Double
        XSI = PAGEREST / LINH
        xxi = CInt(XSI)
        Rect = 1
        '新的一頁
        If PAGEREST < 0 Then
            PAGEREST = 0
        End If
        RowTrn = RowTrn + 1     '正式生產筆數行號加上一
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        ' The footer absorbs all leftover space, pushing the titles onto the next page; for
        ' example, LINH = 15 and PAGEREST = 40 gives a row height of 55.
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        If PrintLang = "EN" Then
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "  To be continued"
        Else
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接下 頁"
        End If
        Pag = Pag + 1
        SignHeight = SignHeight + PAGEHIGH
        ' The new page starts with its full height available before the titles and headings use
        ' some of it.
        PAGEREST = PAGEHIGH
        MTIT = "1"
        If PrintLang = "EN" Then
            NoPicEngTitle()    'CALL印出英文TITLE , 0
        Else
            NoPicChtTitle()    'CALL印出中文TITLE , 0
        End If
        PAGTRN = "Y"

        If PrintLang = "EN" Then
            NoPicClmTleEng()
        Else
            NoPicClmTleCht()
        End If
        ' These rows are written the same way as in the fits-on-page branch, but after the new
        ' page's headings.
        If ExpBrarorexA.BIGLIN > 0 Then
            For Bigi = 1 To 10 Step 1
                If Trim(ExpBrarorexA.BIGDES(Bigi)) <> "" Then
                    RowTrn = RowTrn + 1     '正式生產筆數行號加上一
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ2
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 15.2851
                    oXL.Range(Range1).Value = ExpBrarorexA.BIGDES(Bigi)
                    PAGEREST = PAGEREST - 15.2851
                    SignHeight = SignHeight + 15.2851
                Else
                    If Bigi > 1 Then
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                End If
            Next
        End If

            MTIT = "2"
            FldKind()

    End Sub

End Class
