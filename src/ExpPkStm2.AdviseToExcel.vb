' Produces one delivery-notice workbook for each factory row of each P/I number, using two ADO
' recordsets. Rs6 supplies the P/I numbers, and Rs1, indexed on the same key, supplies the order,
' factory and warehouse details for each one. For every matching Rs1 row, the method copies fields
' into the form's text boxes and builds the sheet from them. It then saves the sheet as
' C:\ADVFILE\<P/I>\<factory>.XLSX or .XLS and marks the row "*" in PTMK. Each workbook gets its
' own Excel instance, quit before the next row, and the form ends by showing a single finish
' button.
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports JRO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Sub AdviseToExcel()
        ' An Excel instance is started only to read its version into ExcelVer, which later picks
        ' the .XLSX or .XLS extension for both the delete and the save; it is quit and released at
        ' once.
        oXL = New Excel.Application
        ExcelVer = oXL.VERSION
        oXL.Quit()
        oXL = Nothing
        ' Widths for columns A to F are given here as lengths and turned into Excel character
        ' widths on the next two lines by dividing by 129.17118; for example 1600 gives about
        ' 12.39 characters, 1000 about 7.74, 2300 about 17.81 and 1670 about 12.93.
        FldLen1 = 1600 : FldLen2 = 1000 : FldLen3 = 2300 : FldLen4 = 1500 : FldLen5 = 2300 : FldLen6 = 1670
        FldChr1 = FldLen1 / 129.17118 : FldChr2 = FldLen2 / 129.17118 : FldChr3 = FldLen3 / 129.17118
        FldChr4 = FldLen4 / 129.17118 : FldChr5 = FldLen5 / 129.17118 : FldChr6 = FldLen6 / 129.17118
        ' Page height depends on Version: counted in LINH units of 15.2851, "CN" allows about 48
        ' lines (734.855) and any other value about 52.7 lines (805).
        If Version = "CN" Then
            PAGEHIGH = 734.855
        Else
            PAGEHIGH = 805
        End If
        LINH = 15.2851
        ' PAGEREST starts as the whole page height; nothing in this method lowers it.
        PAGEREST = PAGEHIGH
        '=========================================================================  RS6 每個訂單讀出
        OurNameChk()

        ' Requery reloads Rs6 before the walk, and setting the PINUMBER index before MoveFirst
        ' makes the outer loop visit P/I numbers in index order.
        Rs6.Requery()
        Rs6.Index = "PINUMBER"
        Rs6.MoveFirst()
        Do While Rs6.EOF <> True
            MPCOD = Rs6.Fields("PINUMBER").Value
            '==================================================
            If Dir(Trim("C:\ADVFILE\" & Trim(MPCOD)), FileAttribute.Directory) = "" Then
                MkDir("C:\ADVFILE\" & Trim(MPCOD))
            End If
            '=========================================================================================================
            Rs1.Requery()
            Rs1.Index = "PINUMBER"
            ' Seek on the PINUMBER index places Rs1 at the first row for this P/I number; the
            ' inner loop relies on all rows with the same key lying together in index order.
            Rs1.Seek(MPCOD)
            REC = 1
            Do While Rs1.EOF <> True
                SECOD = Rs1.Fields("PINUMBER").Value
                ' Only rows whose PINUMBER still equals MPCOD are processed; the first row with
                ' another key sends control to the Else branch, which ends the inner loop.
                If SECOD = MPCOD Then
                    '======================ODRNBR
                    If Trim(Rs1.Fields("ODRNBR").Value) <> "" Then
                        ' The order number printed in column A falls back to the P/I number when
                        ' ODRNBR is blank after trimming.
                        MODR = Rs1.Fields("ODRNBR").Value
                    Else
                        MODR = Rs1.Fields("PINUMBER").Value
                    End If
                    ' 12/30/1899 is the zero value of an OLE Automation date, so a DELDTE holding
                    ' it is treated as no date and the delivery-date cell is left empty.
                    If Rs1.Fields("DELDTE").Value = #12/30/1899# Then

                        MDLDT = ""
                    Else
                        MDLDT = Rs1.Fields("DELDTE").Value
                    End If
                    '==================================================== FCTYSNME 工廠名
                    MFA = Rs1.Fields("FCTY").Value
                    ' Factory and warehouse fields are staged in the form's text boxes, and the
                    ' sheet rows below read them back through their Text properties, so these
                    ' assignments must come before the layout code.
                    Text212.Text = Rs1.Fields("FCTYSNME").Value
                    Text211.Text = Rs1.Fields("NAME").Value
                    Text213.Text = Rs1.Fields("ADD1").Value
                    Text214.Text = Rs1.Fields("ADD2").Value
                    Text215.Text = Rs1.Fields("TEL1").Value
                    Text216.Text = Rs1.Fields("FAX1").Value
                    Text217.Text = Rs1.Fields("EMAIL1").Value
                    '===================================================== WSCODE 倉庫名
                    Text21.Text = Rs1.Fields("WSCODE").Value
                    Text22.Text = Rs1.Fields("WSNAME").Value
                    Text23.Text = Rs1.Fields("WSSNME").Value
                    Text24.Text = Rs1.Fields("WSADD1").Value
                    Text25.Text = Rs1.Fields("WSADD2").Value
                    Text26.Text = Rs1.Fields("WSATN").Value
                    Text27.Text = Rs1.Fields("WSTEL1").Value
                    Text28.Text = Rs1.Fields("WSFAX1").Value
                    Text29.Text = Rs1.Fields("WSEMAIL1").Value
                    '=====================================================

                    If ExcelVer > 10 Then
                        ' Any workbook from an earlier run for this factory is deleted first, so
                        ' SaveAs later writes to a path with no existing file; the extension
                        ' follows the same ExcelVer test used at save time.
                        If Dir(Trim("C:\ADVFILE\" & Trim(MPCOD)) & "\" & Trim(MFA) & ".XLSX") <> "" Then
                            Kill("C:\ADVFILE\" & Trim(MPCOD) & "\" & Trim(MFA) & ".XLSX")
                        End If
                    Else
                        If Dir(Trim("C:\ADVFILE\" & Trim(MPCOD)) & "\" & Trim(MFA) & ".XLS") <> "" Then
                            Kill("C:\ADVFILE\" & Trim(MPCOD) & "\" & Trim(MFA) & ".XLS")
                        End If
                    End If
                    '=======================================
                    oXL = New Excel.Application
                    ' Each factory row gets a fresh Excel instance and workbook, and only its
                    ' first worksheet is filled.
                    oBook = oXL.Workbooks.Add
                    oSheet = oBook.Worksheets(1)
                    oSheet.Range("A1").ColumnWidth = FldChr1
                    oSheet.Range("B1").ColumnWidth = FldChr2
                    oSheet.Range("C1").ColumnWidth = FldChr3
                    oSheet.Range("D1").ColumnWidth = FldChr4
                    oSheet.Range("E1").ColumnWidth = FldChr5
                    oSheet.Range("F1").ColumnWidth = FldChr6
                    ' RowTrn counts sheet rows, and each row below is written at RowTrn after it
                    ' is advanced. If ExcelTitle leaves RowTrn at n, the P/I line is n+1, the TO
                    ' line n+2 and the notice n+3. The table header is n+4 and the order row n+5.
                    ' Row n+6 stays blank, and the three delivery lines are n+7 to n+9.
                    RowTrn = 0
                    MTIT = "0"
                    ExcelTitle()

                    '==================================================================
                    RowTrn = RowTrn + 1
                    ' Each text line is a merged A:F cell, with font, height and value applied
                    ' through its first cell.
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & ""
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    ' Row heights are multiples of the 15.2851 line unit kept in LINH: 30.5702 is
                    ' two lines, 22.92765 one and a half, 38.21275 two and a half.
                    oXL.Range(Range1).RowHeight = 30.5702 / 1
                    ' The P/I number is pushed right within the merged row by a run of leading
                    ' spaces rather than by alignment.
                    oXL.Range(Range1).Value = "                                                         " & MPCOD
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & ""
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 15.2851 / 1
                    ' The addressee line reads the factory name, fax, phone and e-mail back from
                    ' the text boxes filled above.
                    oXL.Range(Range1).Value = "TO: " & Trim(Text211.Text) & "  FAX: " & Trim(Text216.Text) & "  TEL: " & Trim(Text215.Text) & " EMAIL: " & Trim(Text217.Text)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & ""
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 30.5702 / 1
                    oXL.Range(Range1).Value = "   以下為敝公司訂單的交貨日期, 請準時交貨不得有誤, 速傳來包裝明細."

                    RowTrn = RowTrn + 1
                    ' In the header row Range2 stays at column F while Range1 steps from A to F,
                    ' so each block re-applies top and bottom edges from the current column to F
                    ' and the right edge on F; the left edge set on each cell draws the dividers
                    ' between columns.
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 22.92765 / 1
                    oXL.Range(Range1).Value = "訂 單 號 碼"
                    Range1 = "B" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 22.92765 / 1
                    oXL.Range(Range1).Value = "件  數"
                    Range1 = "C" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 22.92765 / 1
                    oXL.Range(Range1).Value = "  箱     號"
                    Range1 = "D" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 22.92765 / 1
                    oXL.Range(Range1).Value = "數  量"
                    Range1 = "E" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 22.92765 / 1
                    oXL.Range(Range1).Value = "    備    註"
                    Range1 = "F" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 22.92765 / 1
                    oXL.Range(Range1).Value = " 交 貨 期"
                    '**************************************************************************************
                    RowTrn = RowTrn + 1
                    ' The order row repeats the header's border pattern with taller rows; only
                    ' column A (order number) and column F (delivery date) get values, and B to E
                    ' are written as empty strings.
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 38.21275 / 1
                    oXL.Range(Range1).Value = MODR
                    Range1 = "B" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 38.21275 / 1
                    oXL.Range(Range1).Value = ""
                    Range1 = "C" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 38.21275 / 1
                    oXL.Range(Range1).Value = ""
                    Range1 = "D" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 38.21275 / 1
                    oXL.Range(Range1).Value = ""
                    Range1 = "E" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 38.21275 / 1
                    oXL.Range(Range1).Value = ""
                    Range1 = "F" & RowTrn & "" : oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 38.21275 / 1
                    oXL.Range(Range1).Value = MDLDT

                    ' Adding 2 leaves one empty row between the table and the delivery details.
                    RowTrn = RowTrn + 2
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & ""
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 15.2851 / 1
                    ' The delivery place uses the warehouse's two address lines; the next row
                    ' shows the warehouse name under an indented label, then the contact, phone
                    ' and fax.
                    oXL.Range(Range1).Value = "交貨地點: " & Trim(Text24.Text) & " " & Trim(Text25.Text)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & ""
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 15.2851 / 1
                    oXL.Range(Range1).Value = "        : " & Trim(Text22.Text)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn & "" : Range2 = "F" & RowTrn & ""
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 15.2851 / 1
                    oXL.Range(Range1).Value = "收貨人員: " & Trim(Text26.Text) & " 電話: " & Trim(Text27.Text) & " 傳真: " & Trim(Text28.Text)
                    ' PTMK is set to "*" and written back to Rs1 before the workbook is saved, so
                    ' the mark is stored even if the SaveAs that follows fails.
                    Rs1.Fields("PTMK").Value = "*"
                    Rs1.Update()
                    ' The form caption shows which P/I number and factory are being handled while
                    ' Excel works.
                    Me.Text = "EXCEL 現正與印表機溝通 !! ----  " & MPCOD & " ---- " & MFA
                    ' Page setup is applied just before saving so it is stored with the file;
                    ' margins are in points.
                    oSheet.PageSetup.PaperSize = 9
                    oSheet.DisplayPageBreaks = True    ' 設定
                    oSheet.PageSetup.LeftMargin = 28 '左邊界
                    oSheet.PageSetup.RightMargin = 1 '右邊界
                    oSheet.PageSetup.TopMargin = 28.8 '上邊界
                    oSheet.PageSetup.BottomMargin = 23.2     '下邊界
                    oSheet.PageSetup.CenterHorizontally = True
                    If ExcelVer > 10 Then
                        oSheet.SaveAs("C:\ADVFILE\" & Trim(MPCOD) & "\" & Trim(MFA) & ".XLSX")
                    Else
                        oSheet.SaveAs("C:\ADVFILE\" & Trim(MPCOD) & "\" & Trim(MFA) & ".XLS")
                    End If
                    ' The workbook is closed and Excel quit for every factory row, so no instance
                    ' carries over; oXL is cleared before the next row creates a new one.
                    oBook.close()
                    oXL.Quit()
                    oXL = Nothing
                    ' MoveNext stays within the current P/I number's rows; the loop test checks
                    ' EOF and the key comparison decides whether to go on.
                    Rs1.MoveNext()
                Else
                    ' MoveLast followed by MoveNext leaves Rs1 at EOF, which is how the inner loop
                    ' ends once the key changes.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                End If
            Loop

            ' The outer loop moves to the next P/I number, for which Rs1 is requeried and sought
            ' afresh.
            Rs6.MoveNext()
        Loop
        ' After every P/I number is done, the other controls are hidden and CmdEnd becomes a large
        ' button carrying the finish message.
        ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 所有工廠的出貨通知都被轉到 C:\ADVFILE 這個目錄, 裏面有該訂單的 P/I 號碼, 在各 P/I 號碼的目錄中就有各工廠的出貨通知 !!! 請點一下這裏結束 !!"
        ' CmdEnd is placed and sized through ScrRate and ScrRate2: 1750 and 1000 are scaled by
        ' ScrRate for top and height, 0 and 9600 by ScrRate2 for left and width.
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 0
        CmdEnd.Height = ScrRate * 1000 : CmdEnd.Width = ScrRate2 * 9600
    End Sub

End Class
