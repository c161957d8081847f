' Builds one delivery-advice workbook for each shipment record. The outer loop walks Rs6 in
' PINUMBER order. For each key, the inner loop seeks the first Rs1 record with the same PINUMBER
' and handles records until the key changes. Each matching Rs1 record's fields are copied into
' form text boxes, then read back to build the sheet rows, so those text boxes are shared scratch
' state within one pass of the loop body. Each record gets its own Excel instance, workbook and
' file under C:\ADVFILE\<PINUMBER>\, and is marked with PTMK = "*". After both loops, the form's
' controls are hidden and CmdEnd is reused as a completion message.
Imports ADODB
Imports Microsoft.Office.Interop


Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; all input comes from Rs6 and Rs1, and all results
    ''' are the files on disk, the PTMK updates and the changed form controls.
    ''' </summary>
    Sub AdviseToExcel()
        ' Excel is started here only to read its version number, then quit at once. ExcelVer is
        ' compared with 10 further down to pick the .XLSX or .XLS extension, both for deleting an
        ' old file and for SaveAs.
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing

        ' Column widths are given in the same units as the form's other size values and converted
        ' below.
        FldLen1 = 1600
        FldLen2 = 1000
        FldLen3 = 2300
        FldLen4 = 1500
        FldLen5 = 2300
        FldLen6 = 1670

        ' Excel column widths are in character units, so each width is divided by a fixed factor.
        ' For example, 1600 / 129.17118 ≈ 12.39 characters for column A, 1000 gives ≈ 7.74 for B,
        ' and 2300 gives ≈ 17.81 for C and E.
        FldChr1 = FldLen1 / 129.17118
        FldChr2 = FldLen2 / 129.17118
        FldChr3 = FldLen3 / 129.17118
        FldChr4 = FldLen4 / 129.17118
        FldChr5 = FldLen5 / 129.17118
        FldChr6 = FldLen6 / 129.17118
        ' Page height depends on the Version setting. PAGEREST starts equal to the full page
        ' height, and LINH matches the 15.2851 row height used for the single-line merged rows
        ' below.
        If Version = "CN" Then
            PAGEHIGH = 734.855
        Else
            PAGEHIGH = 805
        End If
        LINH = 15.2851

        PAGEREST = PAGEHIGH

        OurNameChk()
        ' Requery refreshes Rs6 before the index is set and the cursor is moved to the first
        ' PINUMBER, so records changed since the recordset was opened are included.
        Rs6.Requery()
        Rs6.Index = "PINUMBER"
        Rs6.MoveFirst()
        Do While Not Rs6.EOF
            MPCOD = Rs6.Fields("PINUMBER").Value
            ' One folder per PINUMBER, created only when Dir finds no directory by that name.
            ' Every factory file for this PINUMBER is then saved inside it.
            If Dir(Trim("C:\ADVFILE\" + Trim(MPCOD)), vbDirectory) = "" Then
                MkDir("C:\ADVFILE\" + Trim(MPCOD))
            End If
            ' Rs1 is requeried on each outer pass, so the PTMK marks written by earlier passes are
            ' part of its current data.
            Rs1.Requery()
            Rs1.Index = "PINUMBER"
            ' Seek with adSeekFirstEQ on the PINUMBER index lands on the first record whose key
            ' equals MPCOD. If no record matches, ADO leaves the cursor at EOF, so the inner loop
            ' body never runs for this key.
            Rs1.Seek(MPCOD, SeekEnum.adSeekFirstEQ)
            ExpTableStru.REC = 1
            Do While Not Rs1.EOF
                SECOD = Rs1.Fields("PINUMBER").Value
                ' Records are in PINUMBER index order, so the first record with a different key
                ' ends the group. The Else branch moves to the last record and then past it to
                ' force EOF and leave the loop.
                If SECOD = MPCOD Then

                    ' A blank or whitespace-only ODRNBR falls back to the PINUMBER, so the
                    ' order-number cell is never left empty.
                    If Not Trim(Rs1.Fields("ODRNBR").Value) = "" Then
                        MODR = Rs1.Fields("ODRNBR").Value
                    Else
                        MODR = Rs1.Fields("PINUMBER").Value
                    End If
                    ' A DELDTE of 0 is written as an empty delivery-date cell rather than the
                    ' number 0.
                    If Rs1.Fields("DELDTE").Value = 0 Then
                        ExpTableStru.MDLDT = ""
                    Else
                        ExpTableStru.MDLDT = Rs1.Fields("DELDTE").Value
                    End If
                    ExpTableStru.MFA = Rs1.Fields("FCTY").Value
                    ' These text boxes hold the factory and warehouse contact data for this
                    ' record. The rows built below read Text211, Text215–Text217 and Text22–Text28
                    ' back from them.
                    Me.Text212.Text = Rs1.Fields("FCTYSNME").Value
                    Me.Text211.Text = Rs1.Fields("NAME").Value
                    Me.Text213.Text = Rs1.Fields("ADD1").Value
                    Me.Text214.Text = Rs1.Fields("ADD2").Value
                    Me.Text215.Text = Rs1.Fields("TEL1").Value
                    Me.Text216.Text = Rs1.Fields("FAX1").Value
                    Me.Text217.Text = Rs1.Fields("EMAIL1").Value
                    Me.Text21.Text = Rs1.Fields("WSCODE").Value
                    Me.Text22.Text = Rs1.Fields("WSNAME").Value
                    Me.Text23.Text = Rs1.Fields("WSSNME").Value
                    Me.Text24.Text = Rs1.Fields("WSADD1").Value
                    Me.Text25.Text = Rs1.Fields("WSADD2").Value
                    Me.Text26.Text = Rs1.Fields("WSATN").Value
                    Me.Text27.Text = Rs1.Fields("WSTEL1").Value
                    Me.Text28.Text = Rs1.Fields("WSFAX1").Value
                    Me.Text29.Text = Rs1.Fields("WSEMAIL1").Value
                    ' Any old file for this PINUMBER/factory pair is deleted first, so SaveAs
                    ' writes to a path with no existing file. When two Rs1 records share both the
                    ' PINUMBER and the FCTY, the later record's workbook replaces the earlier
                    ' one's.
                    If ExcelVer > 10 Then
                        If Dir(Trim("C:\ADVFILE\" + Trim(MPCOD)) + "\" + Trim(ExpTableStru.MFA) + ".XLSX", _
                               FileAttribute.Normal) <> "" Then
                            Kill("C:\ADVFILE\" + Trim(MPCOD) + "\" + Trim(ExpTableStru.MFA) + ".XLSX")
                        End If
                    Else
                        If Dir(Trim("C:\ADVFILE\" + Trim(MPCOD)) + "\" + Trim(ExpTableStru.MFA) + ".XLS", _
                               FileAttribute.Normal) <> "" Then
                            Kill("C:\ADVFILE\" + Trim(MPCOD) + "\" + Trim(ExpTableStru.MFA) + ".XLS")
                        End If
                    End If

                    ' A fresh Excel instance and workbook are made for every record and released
                    ' after saving, so no Excel state carries over from one file to the next.
                    oXL = New Excel.Application

                    oBook = oXL.Workbooks.Add

                    oSheet = oBook.Worksheets(1)
                    With oSheet
                        ' Setting ColumnWidth on a single cell applies to the whole column, so
                        ' these six lines fix the widths of columns A to F for every row written
                        ' below.
                        .Range("A1").ColumnWidth = FldChr1
                        .Range("B1").ColumnWidth = FldChr2
                        .Range("C1").ColumnWidth = FldChr3
                        .Range("D1").ColumnWidth = FldChr4
                        .Range("E1").ColumnWidth = FldChr5
                        .Range("F1").ColumnWidth = FldChr6

                    End With

                    ' RowTrn is the last row written. It starts at 0 before ExcelTitle runs, and
                    ' each block below first advances it, so the next row always lands after
                    ' whatever ExcelTitle left RowTrn at.
                    RowTrn = 0
                    MTIT = "0"

                    ExcelTitle()
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    ' The cell formatting goes through oXL.Range, which addresses the active
                    ' sheet; for a workbook just created with Workbooks.Add, that is the same
                    ' sheet as oSheet.
                    With oXL
                        .Range(Range1, Range2).Merge()
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).RowHeight = 30.5702
                        ' The PINUMBER is placed in a merged A:F row after a long run of leading
                        ' spaces, in a taller row of 30.5702.
                        .Range(Range1).Value = "                                                         " & MPCOD
                    End With


                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1, Range2).Merge()
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).RowHeight = 15.2851
                        ' Recipient line built from the factory contact fields copied into
                        ' Text211, Text216, Text215 and Text217 above.
                        .Range(Range1).Value = "TO: " + Trim(Text211.Text) + "  FAX: " + Trim(Text216.Text) + "  TEL: " + Trim(Text215.Text) + " EMAIL: " + Trim(Text217.Text)
                    End With

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1, Range2).Merge()
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).RowHeight = 30.5702
                        .Range(Range1).Value = "   以下為敝公司訂單的交貨日期, 請準時交貨不得有誤, 速傳來包裝明細."
                    End With

                    ' Header row: each of columns A–F gets its own caption, the same alignment,
                    ' font and four edge borders, and a row height of 22.92765. The data row below
                    ' repeats the same cell format at height 38.21275.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 22.92765
                        .Range(Range1).Value = "訂 單 號 碼"

                    End With

                    Range1 = "B" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 22.92765
                        .Range(Range1).Value = "件  數"
                    End With

                    Range1 = "C" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 22.92765
                        .Range(Range1).Value = "  箱     號"

                    End With


                    Range1 = "D" & RowTrn

                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 22.92765
                        .Range(Range1).Value = "數  量"

                    End With


                    Range1 = "E" & RowTrn

                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 22.92765
                        .Range(Range1).Value = "    備    註"

                    End With

                    Range1 = "F" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 22.92765
                        .Range(Range1).Value = " 交 貨 期"

                    End With

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 38.21275
                        ' Data row: column A gets the order number chosen above (or the PINUMBER
                        ' fallback), columns B–E are written empty but bordered, and column F gets
                        ' the delivery date or an empty string.
                        .Range(Range1).Value = MODR
                    End With

                    Range1 = "B" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 38.21275
                        .Range(Range1).Value = ""
                    End With

                    Range1 = "C" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 38.21275
                        .Range(Range1).Value = ""
                    End With

                    Range1 = "D" & RowTrn

                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 38.21275
                        .Range(Range1).Value = ""
                    End With

                    Range1 = "E" & RowTrn

                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 38.21275
                        .Range(Range1).Value = ""
                    End With

                    Range1 = "F" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1).HorizontalAlignment = 3
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        .Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        .Range(Range1).RowHeight = 38.21275
                        .Range(Range1).Value = ExpTableStru.MDLDT
                    End With

                    ' Advancing by 2 leaves one empty row between the data table and the delivery
                    ' details.
                    RowTrn = RowTrn + 2
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1, Range2).Merge()
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).RowHeight = 15.2851
                        ' Delivery address comes from WSADD1 and WSADD2, and the next merged row
                        ' adds WSNAME under it.
                        .Range(Range1).Value = "交貨地點: " + Trim(Me.Text24.Text) + " " + Trim(Me.Text25.Text)


                    End With

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1, Range2).Merge()
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).RowHeight = 15.2851
                        .Range(Range1).Value = "        : " + Trim(Me.Text22.Text)
                    End With

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn

                    XFont = New Drawing.Font("標楷體", 11)
                    With oXL
                        .Range(Range1, Range2).Merge()
                        .Range(Range1).Font.Name = "標楷體"
                        .Range(Range1).Font.Size = 11
                        .Range(Range1).RowHeight = 15.2851
                        ' Receiver line combines WSATN, WSTEL1 and WSFAX1, each trimmed.
                        .Range(Range1).Value = "收貨人員: " + Trim(Me.Text26.Text) + " 電話: " + Trim(Me.Text27.Text) + " 傳真: " +
                                                Trim(Me.Text28.Text)
                    End With
                    ' The record is flagged with PTMK = "*" and committed through Update before
                    ' the page setup and SaveAs run. The flag is therefore stored by the time the
                    ' file is written.
                    Rs1.Fields("PTMK").Value = "*"
                    Rs1.Update()
                    ' The form caption shows the PINUMBER and factory code of the workbook being
                    ' finished, as progress feedback while the loop runs.
                    Me.Text = "EXCEL 現正與印表機溝通 !! ----  " + MPCOD + " ---- " + ExpTableStru.MFA


                    ' A4 paper, with margins given in points; the right margin is nearly zero so
                    ' the six fixed-width columns fit across the page.
                    oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                    oSheet.DisplayPageBreaks = True

                    oSheet.PageSetup.LeftMargin = 28
                    oSheet.PageSetup.RightMargin = 1
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2
                    ' The extension here follows the same ExcelVer test as the delete above, so
                    ' the file removed earlier is the one being replaced.
                    If ExcelVer > 10 Then
                        oSheet.SaveAs("C:\ADVFILE\" + Trim(MPCOD) + "\" + Trim(ExpTableStru.MFA) + ".XLSX")
                    Else
                        oSheet.SaveAs("C:\ADVFILE\" + Trim(MPCOD) + "\" + Trim(ExpTableStru.MFA) + ".XLS")
                    End If
                    ' Closing the book, quitting Excel and clearing oXL release this record's
                    ' instance before the next iteration creates a new one.
                    oBook.Close()
                    oXL.Quit()
                    oXL = Nothing
                    ' MoveNext stays inside the PINUMBER group. The loop test then reaches either
                    ' the next matching record, a record with a different key (handled by the Else
                    ' branch), or EOF.
                    Rs1.MoveNext()
                Else
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                End If
            Loop
            ' Rs1 is always at EOF here, so the next outer pass starts with a fresh Requery and
            ' Seek for the next PINUMBER.
            Rs6.MoveNext()
        Loop

        ' After every PINUMBER is exported, the other controls are hidden and CmdEnd alone
        ' remains, showing where the files were written.
        ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 所有工廠的出貨通知都被轉到 C:\ADVFILE 這個目錄, 裏面有該訂單的 P/I 號碼, 在各 P/I 號碼的目錄中就有各工廠的出貨通知 !!! 請點一下這裏結束 !!"
        ' Positions and sizes are scaled by ScrRate vertically and ScrRate2 horizontally. With a
        ' left of 0 and a width of 9600 units, the button spans the form width from its left edge.
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 0
        CmdEnd.Height = ScrRate * 1000
        CmdEnd.Width = ScrRate2 * 9600
    End Sub
End Class
