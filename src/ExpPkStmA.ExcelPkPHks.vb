' Exports packing-list records from the Rs19 recordset to a new Excel worksheet, tracking page
' height so that titles and column headings repeat on each page. ExcelPkPHks sizes columns A to K
' from the FldLen values and then walks Rs19. The first record gets titles, headings and one line;
' later records are written in groups whose size comes from how many description fields the
' group's first record fills. ExcelTitle, ExcelPkClmTleHks, ExcelPkFldKindHks and ExcelPkMixHks
' write the cells and share the MTIT mode, the RowTrn row counter and OMK set here. When PAGEREST
' falls below one and a half line heights, a footer row is stretched to fill the rest of the page
' before the headings repeat.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

#Region "Windows 窗體設計工具產生的程式碼 "


#End Region
    ''' <summary>
    ''' Holds PK2 of the record that starts the current group; when it is nonzero, the group's last
    ''' line also gets mix detail.
    ''' </summary>
    Dim OMK As Object
    ''' <summary>
    ''' PAGEREST is the height still free on the current page, and PAGEHIGH is the full page height,
    ''' set to 805 at the start of the export.
    ''' </summary>
    Dim PAGEREST As Object
    Dim PAGEHIGH As Object
    ''' <summary>
    ''' Mode code read by the writers: "0" for the first-page title, "1" for later titles and page
    ''' headers, "2" for body lines and "M1" for detail.
    ''' </summary>
    Dim MTIT As Object
    Dim PAGTRN As String
    Dim DESVAR1 As Object
    ''' <summary>
    ''' Stays 1 only until the first record is written, so every later record goes through the
    ''' grouped branch.
    ''' </summary>
    Dim Rect As Integer
    Dim Pag As Integer
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7 As Object
    Dim FldLen8, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13, FldLen14, FldLen15 As Object
    Dim FldLen16, FldLen17, FldLen18, FldLen19 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10, FldChr11 As Object
    Dim EaMLen As Object
    Dim TOOLONG As String
    Dim TOPRINT As String
    ''' <summary>
    ''' Last worksheet row in use; a page break moves it down one row before writing the footer.
    ''' </summary>
    Dim RowTrn As Double, Range1, Range2 As Object
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim XFont As System.Drawing.Font
    Dim PIQTTLE, TX, FONTSZ, LENPCNT, DifLen, TAMT, FldPnt8 As Object
    Dim FldLen20, FldLen21, FldLen22, FldLen23, FldLen24, FldLen25 As Object
    Dim NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3 As Object
    Dim PIRECNO As Double
    Sub ExcelPkPHks()
        ' Nothing is created at all in this case, not even the Excel instance.
        If TOOLONG = "Y" Then Exit Sub  '表頭太長,無法輸出,則資料都不出表
        ' Each width is its field lengths plus EaMLen, scaled by the same divisor; a sum of
        ' 1291.7118 gives a width of 10. Column A also adds a fixed 20.
        FldChr1 = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + 20 + EaMLen) / 129.17118
        FldChr2 = (FldLen6 + EaMLen) / 129.17118
        FldChr3 = (FldLen7 + EaMLen) / 129.17118
        ' Column D keeps a width only when none of the OptNbr options is checked; otherwise its
        ' width of 0 hides it.
        If OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
            FldChr4 = (FldLen8 + EaMLen) / 129.17118
        Else
            FldChr4 = 0
        End If
        FldChr5 = (FldLen9 + EaMLen) / 129.17118 '箱子
        FldChr6 = (FldLen10 + FldLen11 + EaMLen) / 129.17118
        FldChr7 = (FldLen12 + EaMLen) / 129.17118
        FldChr8 = (FldLen13 + FldLen14 + EaMLen) / 129.17118
        FldChr9 = (FldLen15 + FldLen16 + EaMLen) / 129.17118
        FldChr10 = (FldLen17 + FldLen18 + EaMLen) / 129.17118
        FldChr11 = (FldLen19 + EaMLen) / 129.17118
        ' The page-break test uses LINH * 1.5, about 22.93, and SignHeight grows by one page
        ' height on each break.
        HAVEPRT = "Y" : TOPRINT = "Y" : PAGEHIGH = 805 : LINH = 15.2851 : SignHeight = 0
        PAGEREST = PAGEHIGH
        ' Every cell and column setting below goes to the first sheet of this new workbook.
        oXL = New Microsoft.Office.Interop.Excel.Application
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
        Text57.Text = 1
        RowTrn = 0 : Rect = 1 : Pag = 1
        Dim EaAMT As Double, t As Double, MiiComp As Integer
        EaAMT = 1
        'Rs19主檔
        Rs19.MoveFirst()
        Do While Rs19.EOF = False
            ' Shows progress in the form caption as the record count and the current position.
            Me.Text = " 資料庫共有 " & Rs19.RecordCount & " 筆資料,  目前轉到第  " & Rs19.AbsolutePosition & " 筆 !!"
            ' Starts at 1 for the record itself; the loop below adds one per non-blank description
            ' field 2 to 10, and field 1 is never counted.
            TtlLin = 1      '表頭行數計算
            OMK = Rs19.Fields("PK2").Value      ''進倉碼
            MON = Rs19.Fields("PK1").Value
            For MiiComp = 1 To 10
                If OptDes0.Checked = True Then ''客戶項目
                    ' Format with "##" gives unpadded numbers, so the names run from DESP1 to
                    ' DESP10. The option buttons choose the prefix.
                    DESVAR1 = "DESP" & Format(MiiComp, "##")
                ElseIf OptDes1.Checked = True Then
                    DESVAR1 = "DESE" & Format(MiiComp, "##")
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" & Format(MiiComp, "##")
                Else
                    DESVAR1 = "DES" & Format(MiiComp, "##") ''預設10項明細
                End If
                If MiiComp > 1 Then
                    ' For example, if only DESP2 and DESP5 hold text, TtlLin ends at 3 and the
                    ' group covers three records.
                    If IsDBNull(Rs19.Fields(DESVAR1).Value) = False AndAlso Trim(Rs19.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                End If
            Next

            ' BndLin is zero here, so this adds nothing to TtlLin.
            BndLin = 0
            TtlLin = TtlLin + BndLin
            If Rect = 1 Then  'A4第一張
                If Pag = 1 Then
                    MTIT = "0"   ''第一頁
                    ExcelTitle()
                Else
                    MTIT = "1"
                    ExcelTitle()
                End If    '第一頁或第二頁以後
                ExcelPkClmTleHks()
                If Pag = 1 Then
                End If
                MTIT = "1"      '分頁表頭
                ' Writes the first data line in header mode "1". This branch then consumes only
                ' one record, whatever TtlLin is.
                ExcelPkFldKindHks()
                Rect = Rect + 1
                Rs19.MoveNext()
            Else        '第二張以後的資料輸出
                ' Each written line moves Rs19 forward one record at the end, so this loop reads TtlLin
                ' records for the current carton, or stops at the end of the recordset.
                For t = 1 To TtlLin
                    If Rs19.EOF Then Exit For
                    ' Writes a line only if at least 1.5 line heights remain. With PAGEREST at 30
                    ' the line is written; at 20 a page break happens instead.
                    If PAGEREST >= LINH * 1.5 Then
                        MTIT = "2"   ''上無線條
                        ExcelPkFldKindHks()
                        ' Mix detail follows only the group's last line, and only when the group's
                        ' PK2 is nonzero.
                        If t = TtlLin And OMK <> 0 Then     ''最後一筆
                            MTIT = "M1"      ''明細
                            ExcelPkMixHks()  '列印明細
                        End If
                    Else            '換頁了
                        ' Together with the increment from Continue For, this retries the same t.
                        ' The record is not advanced, so it is written on the new page.
                        t = t - 1
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        ' The footer row takes the remaining page height as well as one line,
                        ' which pushes later rows onto the next page. With PAGEREST at 20 the row
                        ' is 35.2851 high.
                        oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH    '換一頁的高度
                        ' The new page's title and column headings are written below the footer,
                        ' and PAGTRN marks that a page change occurred.
                        PAGEREST = PAGEHIGH    '換一頁重新整理剩下高度
                        MTIT = "1"
                        ExcelTitle()
                        PAGTRN = "Y"
                        ExcelPkClmTleHks()
                        ' Skips the border drawing and MoveNext below, so no record is consumed by
                        ' a page break.
                        Continue For
                    End If
                    ' Picks the bottom border for the row just written. NMK "Y" underlines A and D
                    ' onward; rows with PK2, NW and GW all zero underline from B; other rows
                    ' underline from A. When PRTFORM is "ADVFA", each range stops at G instead of
                    ' J.
                    If IsDBNull(Rs19.Fields("NMK").Value) = False AndAlso Rs19.Fields("NMK").Value = "Y" Then
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "D" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous '新加坡要
                        Else
                            Range1 = "D" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        End If
                    ElseIf Rs19.Fields("PK1").Value <> 0 And Rs19.Fields("PK2").Value = 0 And Rs19.Fields("NW").Value = 0 And Rs19.Fields("GW").Value = 0 Then
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "B" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous '新加坡要
                        Else
                            Range1 = "B" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        End If
                    ElseIf Rs19.Fields("PK1").Value = 0 And Rs19.Fields("PK2").Value = 0 And Rs19.Fields("NW").Value = 0 And Rs19.Fields("GW").Value = 0 Then
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "B" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous '新加坡要
                        Else
                            Range1 = "B" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        End If
                    Else
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        Else
                            Range1 = "A" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        End If
                    End If
                    ' Each written line consumes one record. The outer loop then recounts TtlLin
                    ' from whichever record is now current.
                    Rs19.MoveNext()
                Next
            End If
        Loop
    End Sub

End Class
