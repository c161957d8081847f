' Two routines write a report heading into the Excel worksheet behind oXL. Each advances the
' shared row counter RowTrn and subtracts the height of each written row from PAGEREST, so later
' output knows how much page space is left. Each first sets the title text in PIQTTLE. Only when
' MTIT is "1" do they write a merged bold, underlined title row, then a row with the reference
' MCSTM and today's date. Row heights are measured from the text with the shared Graphics g and
' XFont, and the routines differ in title wording and column span (A–H versus A–G).
Imports ADODB
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Holds the title text that is measured and written below; it is a class field, so its value
    ''' survives between calls.
    ''' </summary>
    Dim PIQTTLE As Object

    Sub PftTitleExcel()

        '-----------------------準備列印到Excel
        '判斷有輸出資料---------------------------------------------------------start

        If Para = "TOTAL" Then
            ' Para picks the wording; if it is none of the three values, PIQTTLE keeps whatever it
            ' held before this call.
            PIQTTLE = "總體 " & MCSTM & " " & CacPeriods & "年度接單統計 "
        End If
        If Para = "CSBUY" Then
            PIQTTLE = "客戶 " & MCSTM & " " & CacPeriods & "年度接單統計 "
        End If
        If Para = "FABUY" Then
            PIQTTLE = "工廠 " & MCSTM & " " & CacPeriods & "年度下單統計 "
        End If

        ' Only layout "1" writes anything; for "1-X", "2" or any other value, RowTrn and PAGEREST
        ' stay unchanged.
        If MTIT = "1" Then
            ' The previous font is disposed before it is replaced, because each Font holds a GDI
            ' handle.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("標楷體", 17)
            RowTrn += 1
            Range1 = ("A" & RowTrn)
            Range2 = ("H" & RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17

            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The row is 1.5 times the measured text height, and PAGEREST drops by the same
            ' amount: a 20-unit text height gives a 30-unit row and 30 less remaining space.
            oXL.Range(Range1).RowHeight = (g.MeasureString(PIQTTLE, XFont).Height * 1.5)
            oXL.Range(Range1).Value = PIQTTLE

            PAGEREST = PAGEREST - g.MeasureString(PIQTTLE, XFont).Height * 1.5

            ' The reference (A–E) and the date (F–H) share this one row, so RowTrn advances only
            ' once for both.
            RowTrn += 1
            Range1 = ("A" & RowTrn)
            Range2 = ("E" & RowTrn)
            XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = g.MeasureString("OUR REF:", XFont).Height
            oXL.Range(Range1).Value = "OUR REF: " & MCSTM

            Range1 = ("F" & RowTrn)
            Range2 = ("H" & RowTrn)
            XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            ' This overwrites the height set for the same row above; both are measured in the same
            ' 11-point font.
            oXL.Range(Range1).RowHeight = g.MeasureString("DATE :  ", XFont).Height
            oXL.Range(Range1).Value = "DATE :  " & Format(Today, "yyyy / MM / dd")
            ' Space is charged once for the shared row, measured on a combined label string rather
            ' than either value written.
            PAGEREST = PAGEREST - g.MeasureString("DATE : OUR REF  ", XFont).Height

        End If

        If MTIT = "1-X" Then

        End If
        If MTIT = "2" Then

        End If

        '-------------------------------------------     

    End Sub


    Sub PftTitleExcelVelnetro()

        '-----------------------準備列印到Excel
        '判斷有輸出資料---------------------------------------------------------start

        If Para = "TOTAL" Then
        End If
        ' Here the title is the same whatever Para holds; the Para checks around it do nothing.
        PIQTTLE = " " & MCSTM & " " & CacPeriods & "BUY ITEM DETAIL "
        If Para = "FABUY" Then
        End If

        If MTIT = "1" Then
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("標楷體", 17)
            RowTrn += 1
            Range1 = ("A" & RowTrn)
            ' This layout spans A–G, so the date cell below is narrowed to F–G.
            Range2 = ("G" & RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17

            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = (g.MeasureString(PIQTTLE, XFont).Height * 1.5)
            oXL.Range(Range1).Value = PIQTTLE

            PAGEREST = PAGEREST - g.MeasureString(PIQTTLE, XFont).Height * 1.5

            RowTrn += 1
            Range1 = ("A" & RowTrn)
            Range2 = ("E" & RowTrn)
            XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = g.MeasureString("OUR REF:", XFont).Height
            oXL.Range(Range1).Value = "OUR REF: " & MCSTM

            Range1 = ("F" & RowTrn)
            Range2 = ("G" & RowTrn)
            XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = g.MeasureString("DATE :  ", XFont).Height
            oXL.Range(Range1).Value = "DATE :  " & Format(Today, "yyyy / MM / dd")
            PAGEREST = PAGEREST - g.MeasureString("DATE : OUR REF  ", XFont).Height

        End If

        If MTIT = "1-X" Then

        End If
        If MTIT = "2" Then

        End If

        '-------------------------------------------     

    End Sub
End Class
