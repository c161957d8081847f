Imports ADODB
Imports ADOX
Imports JRO
Imports System.Drawing.Printing
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    Dim XFont As Font
    ''' <summary>
    ''' RowTrn is the row cursor and is not reset here, so each call continues below the last row
    ''' written; starting from 0, the title lands on row 1 and the reference/date line on row 2.
    ''' </summary>
    Dim RowTrn As Double
    Dim Range1, Range2 As Object
    Dim oXL As Microsoft.Office.Interop.Excel.Application

    ''' <summary>
    ''' Each Para test stands alone, so any other value leaves PIQTTLE as it was before the call,
    ''' and nothing is written unless MTIT is "1".
    ''' </summary>
    Sub PftTitleExcelC()
#Disable Warning BC42016 ' 隱含的轉換 'Object' 為 'String'。 
        If Para = "TOTAL" Then
            PIQTTLE = "總體 " & MCSTM & " " & CacPeriods & "年度接單ITEM明細 "
        End If
#Disable Warning BC42016 ' 隱含的轉換 'Object' 為 'String'。
#Disable Warning BC42016 ' 隱含的轉換 'Object' 為 'String'。 
        If Para = "CSBUY" Then
            PIQTTLE = "客戶 " & MCSTM & " " & CacPeriods & "年度接單統計 "
        End If
#Disable Warning BC42016 ' 隱含的轉換 'Object' 為 'String'。
#Disable Warning BC42016 ' 隱含的轉換 'Object' 為 'String'。 
        If Para = "FABUY" Then
            PIQTTLE = "工廠 " & MCSTM & " " & CacPeriods & "年度下單統計 "
        End If
#Disable Warning BC42016 ' 隱含的轉換 'Object' 為 'String'。
        If MTIT = "1" Then
            ' XFont is disposed before each replacement so the earlier font object is released.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("標楷體", 17)
            RowTrn = RowTrn + 1
            Range1 = "A" + CStr(RowTrn)
            Range2 = "H" + CStr(RowTrn)

            ' With RowTrn at 4 before the call, this merges A5:H5 and the title goes into A5.
            oXL.Range(Range1, Range2).Merge() '合併儲存格
            oXL.Range(Range1).HorizontalAlignment = 3 '水平位置於中央
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = g.MeasureString(PIQTTLE, XFont).Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE

            PAGEREST = PAGEREST - (g.MeasureString(PIQTTLE, XFont).Height * 1.5)

            RowTrn = RowTrn + 1
            Range1 = "A" + CStr(RowTrn)
            Range2 = "E" + CStr(RowTrn)

            XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", 11)

            oXL.Range(Range1, Range2).Merge() '合併儲存格
            oXL.Range(Range1).HorizontalAlignment = 2 '水平位置於左
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False '不加底線
            oXL.Range(Range1).RowHeight = g.MeasureString("OUR REF:", XFont).Height
            oXL.Range(Range1).Value = "OUR REF: " + MCSTM

            ' This stays on the same row, so the reference fills A:E and the date fills F:H.
            Range1 = "F" + CStr(RowTrn)
            Range2 = "H" + CStr(RowTrn)

            oXL.Range(Range1, Range2).Merge() '合併儲存格
            oXL.Range(Range1).HorizontalAlignment = 2 '水平位置於左
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False '不加底線
            oXL.Range(Range1).RowHeight = g.MeasureString("DATE :  ", XFont).Height
            oXL.Range(Range1).Value = "DATE :  " + Format(Today, "yyyy / MM / dd")

            ' PAGEREST drops only once for the shared row.
            PAGEREST = PAGEREST - g.MeasureString("DATE : OUR REF  ", XFont).Height

        End If
    End Sub
End Class
