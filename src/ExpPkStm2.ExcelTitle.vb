' Builds the header block at the top of an Excel export sheet: a company-name row, an address row,
' a contact row and a fixed title row, each merged across columns A to F. RowTrn is the shared row
' cursor, and every block first advances it and then writes to that row. Each text is measured
' with GDI+ through g, shrinking the font step by step until the text is no wider than 718.2. The
' measured height becomes the Excel row height and is also subtracted from PAGEREST, the remaining
' page budget. oXL, g and ExpTableStru must already be set up before ExcelTitle is called.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime

Imports System.Data.OleDb

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects RowTrn to hold the last used sheet row. On return it holds the last header row, so
    ''' later rows can continue from RowTrn + 1.
    ''' </summary>
    Public Sub ExcelTitle()
        ' This increment sits outside the MTIT test, so the cursor moves down one row even when no
        ' header is written.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn & ""
        Range2 = "F" & RowTrn & ""
        ' The header is written only when MTIT is exactly "0". Any other value leaves the sheet as
        ' it was, apart from the row skipped above.
        If MTIT = "0" Then    '******* 95.02.21
            XFont = New Font("標楷體", 20)
            ' The company-name ladder tries 20, 18, 16 and then 14 points and keeps the first size
            ' whose measured width is within 718.2. For example, if the name measures 800 at 20pt
            ' and 700 at 18pt, it is written at 18pt and PAGEREST drops by the 18pt height.
            Xsz = g.MeasureString(ExpTableStru.OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name() = "標楷體"
                oXL.Range(Range1).Font.Size() = 20    '更改字型大小 
                ' The row height comes from the GDI+ measurement, not from Excel autofit, so the
                ' row height matches the amount subtracted from PAGEREST.
                oXL.Range(Range1).RowHeight() = Xsz.Height
                ' The padding spaces are only added to the cell value. The width test above
                ' measured the name without them.
                oXL.Range(Range1).Value() = " " & ExpTableStru.OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 18)
                Xsz = g.MeasureString(ExpTableStru.OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name() = "標楷體"
                    oXL.Range(Range1).Font.Size() = 18
                    oXL.Range(Range1).RowHeight() = Xsz.Height
                    oXL.Range(Range1).Value() = " " & ExpTableStru.OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 16)
                    Xsz = g.MeasureString(ExpTableStru.OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name() = "標楷體"
                        oXL.Range(Range1).Font.Size() = 16
                        oXL.Range(Range1).RowHeight() = Xsz.Height
                        oXL.Range(Range1).Value() = " " & ExpTableStru.OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        ' This is the last step of the ladder. If the name is still too wide at
                        ' 14pt, nothing is merged or written, the row stays blank and PAGEREST is
                        ' not reduced.
                        XFont = New Font("標楷體", 14)
                        Xsz = g.MeasureString(ExpTableStru.OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name() = "標楷體"
                            oXL.Range(Range1).Font.Size() = 14
                            oXL.Range(Range1).RowHeight() = Xsz.Height
                            oXL.Range(Range1).Value() = " " & ExpTableStru.OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The address ladder measures at 14 bold, then 13, 12 and 11. Only the measured height
            ' carries into the row height and PAGEREST, while the Excel font size is set
            ' separately in each branch.
            XFont = New Font("標楷體", 14, FontStyle.Bold)
            Xsz = g.MeasureString(ExpTableStru.OURADD1, XFont)
            ' The address always goes one row below the company name, even if the name row was
            ' left blank.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn & ""
            Range2 = "F" & RowTrn & ""
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name() = "標楷體"
                oXL.Range(Range1).Font.Size() = 12
                oXL.Range(Range1).RowHeight() = Xsz.Height
                oXL.Range(Range1).Value() = " " & ExpTableStru.OURADD1 & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 13)
                Xsz = g.MeasureString(ExpTableStru.OURADD1, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name() = "標楷體"
                    oXL.Range(Range1).Font.Size() = 12
                    oXL.Range(Range1).RowHeight() = Xsz.Height
                    oXL.Range(Range1).Value() = " " & ExpTableStru.OURADD1 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 12)
                    Xsz = g.MeasureString(ExpTableStru.OURADD1, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name() = "標楷體"
                        oXL.Range(Range1).Font.Size() = 12
                        oXL.Range(Range1).RowHeight() = Xsz.Height
                        oXL.Range(Range1).Value() = " " & ExpTableStru.OURADD1 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        ' If the address is still too wide at 11pt, its row is left empty, but
                        ' RowTrn has already moved past it.
                        XFont = New Font("標楷體", 11)
                        Xsz = g.MeasureString(ExpTableStru.OURADD1, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name() = "標楷體"
                            oXL.Range(Range1).Font.Size() = 11
                            oXL.Range(Range1).RowHeight() = Xsz.Height
                            oXL.Range(Range1).Value() = " " & ExpTableStru.OURADD1 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn & ""
            Range2 = "F" & RowTrn & ""
            XFont = New Font("標楷體", 12, FontStyle.Bold)
            ' Telephone, fax and email are joined with two spaces each, and the same joined string
            ' is measured and then written. Empty fields still leave their separator spaces.
            Xsz = g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                ' Every contact branch writes in Times New Roman 12. Only the font used for
                ' measuring steps down, from 12 bold through 11 and 10 to 9.
                oXL.Range(Range1).Font.Name() = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size() = 12
                oXL.Range(Range1).RowHeight() = Xsz.Height
                oXL.Range(Range1).Value() = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 11)
                Xsz = g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name() = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size() = 12
                    oXL.Range(Range1).RowHeight() = Xsz.Height
                    oXL.Range(Range1).Value() = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 10)
                    Xsz = g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name() = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size() = 12
                        oXL.Range(Range1).RowHeight() = Xsz.Height
                        oXL.Range(Range1).Value() = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        ' At 9pt this is the final attempt. An overlong contact line leaves its
                        ' row blank with no PAGEREST change.
                        XFont = New Font("標楷體", 9)
                        Xsz = g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name() = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size() = 12
                            oXL.Range(Range1).RowHeight() = Xsz.Height
                            oXL.Range(Range1).Value() = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If

            '使用出貨通知當作標題
            PIQTTLE = "出 貨 通 知"
            ' The title is measured at 17pt only to get its height. It has no width test, so it is
            ' always merged and written.
            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn & ""
            Range2 = "F" & RowTrn & ""
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name() = "標楷體"
            oXL.Range(Range1).Font.Size() = 17         '更改字型大小
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The title row is 1.5 times the measured height to give it extra space. For example,
            ' a measured height of 26 gives a row of 39, and PAGEREST drops by 39.
            oXL.Range(Range1).RowHeight() = Xsz.Height * 1.5
            oXL.Range(Range1).Value() = PIQTTLE
            ' After the four rows, PAGEREST has been reduced by the sum of the heights of the rows
            ' actually written, which is what the later page-fill logic relies on.
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
        End If
    End Sub
End Class
