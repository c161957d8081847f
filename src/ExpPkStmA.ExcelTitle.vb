' Builds the letterhead block at the top of an Excel sheet: company name, address, a contact line
' and a fixed notice title, each in its own merged, centred row. ExcelTitle depends on shared form
' state. RowTrn is the current sheet row and is advanced before each header row. oXL is the Excel
' object written to, and g is a Graphics used to measure text. PAGEREST is reduced by each row
' height written, so later code knows how much page room remains. Each text row is shrunk step by
' step until its measured width passes the 10773 limit, and is then written once.
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Advances RowTrn once in every case, then writes four header rows only when MTIT is "0"; for
    ''' any other value the call just skips one row. oXL, g and PAGEREST must be set up before the
    ''' call. RowTrn ends on the title row, so following output starts below it.
    ''' </summary>
    Sub ExcelTitle()
        ' The "PKBTHMEA" layout spans columns A to K and every other value spans A to F; the same
        ' choice is repeated before each later row.
        If ProSinMdl01.Para = "PKBTHMEA" Then
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "K" & CStr(RowTrn)
        Else
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "F" & CStr(RowTrn)
        End If
        If MTIT = "0" Then
            XFont = New Font("標楷體", 20)
            ' The fit test scales the width measured in g's units by 15 and compares it with
            ' 10773. The company name is tried at 20, 18, 16 and then 14 points. The first size
            ' that passes is written to the cell and also used for the row height.
            If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                ' Row height comes from the height of a single "W" in the same font, scaled by
                ' 15/19.627. For example, a measured height of 30 gives 450 / 19.627, about 22.93,
                ' so the height depends on the font size, not on the text itself.
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                ' PAGEREST is reduced by exactly the height just given to the row, keeping the two
                ' in step.
                PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
            Else
                XFont = New Font("標楷體", 18)
                If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                    oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                    PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                Else
                    XFont = New Font("標楷體", 16)
                    If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                        oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                        PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                    Else
                        ' If the name is still too wide at 14 points, nothing is written. RowTrn
                        ' has already moved on, so the row stays empty and PAGEREST is not
                        ' reduced.
                        XFont = New Font("標楷體", 14)
                        If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                            oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                            PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                        Else
                        End If
                    End If
                End If
            End If
            ' The address row is measured with a bold font, trying 14, 13, 12 and 11 points. The
            ' cell itself is styled at 12 points in the first three cases and 11 in the last, and
            ' the row height follows the measuring font.
            XFont = New Font("標楷體", 14, FontStyle.Bold)
            ' RowTrn is advanced before the row is written even when the fit test later fails, so
            ' an overlong address leaves a blank row.
            RowTrn += 1
            If ProSinMdl01.Para = "PKBTHMEA" Then
                Range1 = "A" & CStr(RowTrn)
                Range2 = "K" & CStr(RowTrn)
            Else
                Range1 = "A" & CStr(RowTrn)
                Range2 = "F" & CStr(RowTrn)
            End If
            If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
            Else
                XFont = New Font("標楷體", 13)
                If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                    oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                    PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                Else
                    XFont = New Font("標楷體", 12)
                    If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                        oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                        PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                    Else
                        XFont = New Font("標楷體", 11)
                        If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                            oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                            PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                        Else

                        End If
                    End If
                End If
            End If
            ' The contact line joins OURTEL, OURFAX and OUREMAIL with two spaces between each. It
            ' is shrunk from 12 down to 9 points in Times New Roman and has no padding spaces
            ' around it.
            XFont = New Font("TIMES NEW ROMAN", 12)
            RowTrn += 1
            If ProSinMdl01.Para = "PKBTHMEA" Then
                Range1 = "A" & CStr(RowTrn)
                Range2 = "K" & CStr(RowTrn)
            Else
                Range1 = "A" & CStr(RowTrn)
                Range2 = "F" & CStr(RowTrn)
            End If
            If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                    oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                    PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                        oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                        PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                    Else
                        ' 9 points is the last size tried; a contact line that is still too wide
                        ' is dropped, like the rows above.
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                            oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                            PAGEREST -= (g.MeasureString("W", XFont).Height * 15) / 19.627
                        Else
                        End If
                    End If
                End If
            End If
            ' The title text is fixed and is written without any fit test, bold and underlined at
            ' 17 points.
            PIQTTLE = "出 貨 通 知"
            XFont = New Font("標楷體", 17)
            RowTrn += 1
            If ProSinMdl01.Para = "PKBTHMEA" Then
                Range1 = "A" & CStr(RowTrn)
                Range2 = "K" & CStr(RowTrn)
            Else
                Range1 = "A" & CStr(RowTrn)
                Range2 = "F" & CStr(RowTrn)
            End If
            ' Formatting and the value are set on the first cell of the merged range, which Excel
            ' applies to the whole merged area.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The title row gets one and a half times the usual height, measured from the title
            ' string itself rather than from "W". PAGEREST is reduced by that same amount below.
            oXL.Range(Range1).RowHeight = ((g.MeasureString(PIQTTLE, XFont).Height * 15) / 19.627) * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST -= ((g.MeasureString(PIQTTLE, XFont).Height * 15) / 19.627) * 1.5
        End If
    End Sub

End Class
